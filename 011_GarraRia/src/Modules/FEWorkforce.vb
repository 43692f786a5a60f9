' Describes the "FE Workforce" module, with assembly JSFEWorkforce.dll, report key FEW, and base
' defaults for everything else.
Namespace Modules

	Public Class FEWorkforce
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetDirectoryName() As String
			Return "FE Workforce"
		End Function

		Public Overrides Function GetNamespace() As String
			Return "JSFEWorkforce"
		End Function

		Public Overrides Function GetReportKey() As String
			Return "FEW"
		End Function

	End Class

End Namespace
