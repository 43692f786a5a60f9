Namespace Modules

	''' <summary>
	''' Layout comes from "HESA\LayoutData". The assembly is IXVITRA.dll, with report key HSA.
	''' </summary>
	Public Class HESA
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetDirectoryName() As String
			Return "HESA"
		End Function

		Public Overrides Function GetNamespace() As String
			Return "IXVITRA"
		End Function

		Public Overrides Function GetReportKey() As String
			Return "HSA"
		End Function

	End Class

End Namespace
