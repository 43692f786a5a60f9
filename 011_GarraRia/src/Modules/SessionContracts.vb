Namespace Modules

	''' <summary>
	''' Layout comes from "Session Contracts\LayoutData". The assembly is JSSessionContracts.dll,
	''' with report key CON, and the module reports docked forms.
	''' </summary>
	Public Class SessionContracts
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetDirectoryName() As String
			Return "Session Contracts"
		End Function

		Public Overrides Function GetNamespace() As String
			Return "JSSessionContracts"
		End Function

		Public Overrides Function GetReportKey() As String
			Return "CON"
		End Function

		Public Overrides ReadOnly Property HasDockedForms As Boolean
			Get
				Return True
			End Get
		End Property

	End Class

End Namespace
