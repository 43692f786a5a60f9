' Describes Payroll, with namespace JSPayroll and report key PAY; GetAssembly always throws
' instead of loading the DLL path the base class would build.
Namespace Modules

	Public Class Payroll
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetAssembly() As System.Reflection.Assembly
			Throw New Exception("Payroll is not a .NET library.")
		End Function

		Public Overrides Function GetDirectoryName() As String
			Return "Payroll"
		End Function

		Public Overrides Function GetNamespace() As String
			Return "JSPayroll"
		End Function

		Public Overrides Function GetReportKey() As String
			Return "PAY"
		End Function

	End Class

End Namespace
