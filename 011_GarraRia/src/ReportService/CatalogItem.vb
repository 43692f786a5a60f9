' An immutable pair of a catalog entry's name and path, set once in the constructor and exposed
' through read-only properties.
Imports System.Web.Services.Protocols

Namespace ReportService

	Public Class CatalogItem
		Public Sub New( _
		ByVal name As String, _
		ByVal path As String )

			mName = name
			mPath = path

		End Sub

		Public ReadOnly Property Name() As String
			Get
				Return mName
			End Get
		End Property
		Private mName As String

		Public ReadOnly Property Path() As String
			Get
				Return mPath
			End Get
		End Property
		Private mPath As String

	End Class 'CatalogItem

End Namespace 'GarraRia.ReportService
