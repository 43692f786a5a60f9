' Describes "Security Badges", with namespace JSSecurityBadges and an empty report key.
' GetAssembly always throws, and GetBBLFileName returns "Security Badges.bbl", the same name the
' base rule gives.
Namespace Modules

	Public Class SecurityBadges
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetAssembly() As System.Reflection.Assembly
			Throw New Exception("Security Badges is not a .NET library.")
		End Function

		Public Overrides Function GetDirectoryName() As String
			Return "Security Badges"
		End Function

		Public Overrides Function GetBBLFileName() As String
			Return GetDirectoryName() & ".bbl"
		End Function

		Public Overrides Function GetNamespace() As String
			Return "JSSecurityBadges"
		End Function

		Public Overrides Function GetReportKey() As String
			Return String.Empty
		End Function

	End Class

End Namespace
