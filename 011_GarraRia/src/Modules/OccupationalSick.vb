' Describes "Occupational Sick", with namespace JSOccupationalSick and report key OCC. GetAssembly
' always throws, so callers must not try to load an assembly for it.
Namespace Modules

	Public Class OccupationalSick
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetAssembly() As System.Reflection.Assembly
			Throw New Exception("System Setup is not a .NET library.")
		End Function

		Public Overrides Function GetDirectoryName() As String
			Return "Occupational Sick"
		End Function

		Public Overrides Function GetNamespace() As String
			Return "JSOccupationalSick"
		End Function

		Public Overrides Function GetReportKey() As String
			Return "OCC"
		End Function

	End Class

End Namespace
