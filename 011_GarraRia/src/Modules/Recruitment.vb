Namespace Modules

	''' <summary>
	''' Has an assembly, QuaneLia.dll, and docked forms. Its layout comes from
	''' "Recruitment\LayoutData".
	''' </summary>
	Public Class Recruitment
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetDirectoryName() As String
			Return "Recruitment"
		End Function

		Public Overrides Function GetNamespace() As String
			Return "QuaneLia"
		End Function

		Public Overrides Function GetReportKey() As String
			Return "REC"
		End Function

		Public Overrides ReadOnly Property HasDockedForms As Boolean
			Get
				Return True
			End Get
		End Property

	End Class

End Namespace
