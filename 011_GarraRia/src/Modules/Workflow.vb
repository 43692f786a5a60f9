' Describes Workflow, with namespace JSWorkflow and report key WRK; GetAssembly always throws
' rather than loading the DLL path the base class builds.
Namespace Modules

	Public Class Workflow
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetAssembly() As System.Reflection.Assembly
			Throw New Exception("System Setup is not a .NET library.")
		End Function

		Public Overrides Function GetDirectoryName() As String
			Return "Workflow"
		End Function

		Public Overrides Function GetNamespace() As String
			Return "JSWorkflow"
		End Function

		Public Overrides Function GetReportKey() As String
			Return "WRK"
		End Function

	End Class

End Namespace
