' Describes the PDF module, with namespace JSPDF and an empty report key; GetAssembly always
' throws instead of loading a DLL.
Namespace Modules

	Public Class PDF
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetAssembly() As System.Reflection.Assembly
			Throw New Exception("PDF is not a .NET library.")
		End Function

		Public Overrides Function GetDirectoryName() As String
			Return "PDF"
		End Function

		Public Overrides Function GetNamespace() As String
			Return "JSPDF"
		End Function

		Public Overrides Function GetReportKey() As String
			Return String.Empty
		End Function

	End Class

End Namespace
