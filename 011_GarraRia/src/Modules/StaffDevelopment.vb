' Describes "Staff Development", with namespace JSStaffDevelopment and report key SDV; GetAssembly
' always throws rather than loading the DLL path the base class builds.
Namespace Modules

	Public Class StaffDevelopment
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetAssembly() As System.Reflection.Assembly
			Throw New Exception("Staff Development is not a .NET library.")
		End Function

		Public Overrides Function GetDirectoryName() As String
			Return "Staff Development"
		End Function

		Public Overrides Function GetNamespace() As String
			Return "JSStaffDevelopment"
		End Function

		Public Overrides Function GetReportKey() As String
			Return "SDV"
		End Function

	End Class

End Namespace
