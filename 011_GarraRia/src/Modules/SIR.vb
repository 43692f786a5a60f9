' Describes the SIR module, with namespace JSSIR and report key SIR; GetAssembly always throws
' instead of loading the DLL path the base class builds.
Namespace Modules

	Public Class SIR
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetAssembly() As System.Reflection.Assembly
			Throw New Exception("SIR is not a .NET library.")
		End Function

		Public Overrides Function GetDirectoryName() As String
			Return "SIR"
		End Function

		Public Overrides Function GetNamespace() As String
			Return "JSSIR"
		End Function

		Public Overrides Function GetReportKey() As String
			Return "SIR"
		End Function

	End Class

End Namespace
