' Describes the P11 module, with namespace JSP11 and no report key. GetAssembly always throws, and
' GetBBLFileName follows the base rule and returns P11.bbl.
Namespace Modules

	Public Class P11
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetAssembly() As System.Reflection.Assembly
			Throw New Exception("System Setup is not a .NET library.")
		End Function

		Public Overrides Function GetDirectoryName() As String
			Return "P11"
		End Function

		Public Overrides Function GetBBLFileName() As String
			Return GetDirectoryName() & ".bbl"
		End Function

		Public Overrides Function GetNamespace() As String
			Return "JSP11"
		End Function

		Public Overrides Function GetReportKey() As String
			Return String.Empty
		End Function

	End Class

End Namespace
