' Describes "Workforce Census", with report key WFC; it keeps the base GetAssembly, which loads
' JSWorkforceCensus.dll from that directory.
Namespace Modules

	Public Class WorkforceCensus
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetDirectoryName() As String
			Return "Workforce Census"
		End Function

		Public Overrides Function GetNamespace() As String
			Return "JSWorkforceCensus"
		End Function

		Public Overrides Function GetReportKey() As String
			Return "WFC"
		End Function

	End Class

End Namespace
