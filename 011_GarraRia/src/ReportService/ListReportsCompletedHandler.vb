Namespace ReportService

	''' <summary>
	''' Raised by ReportService2005/ReportService2010 when a background listing ends: the visible
	''' reports found, or Nothing when the call failed or the folder was empty.
	''' </summary>
	Public Delegate Sub ListReportsCompletedHandler(ByVal sender As Object, ByVal reportsList As System.Collections.Generic.List(Of CatalogItem))

End Namespace
