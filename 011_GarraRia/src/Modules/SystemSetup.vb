' Describes the module stored under the "System" directory, with namespace JSSystem and report key
' SYS; GetAssembly always throws instead of loading a DLL.
Namespace Modules

	Public Class SystemSetup
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetAssembly() As System.Reflection.Assembly
			Throw New Exception("System Setup is not a .NET library.")
		End Function

		Public Overrides Function GetDirectoryName() As String
			Return "System"
		End Function

		Public Overrides Function GetNamespace() As String
			Return "JSSystem"
		End Function

		Public Overrides Function GetReportKey() As String
			Return "SYS"
		End Function

	End Class

End Namespace
