' Describes the "Accident Recording" module: the base class derives its layout file and the
' JSAccidentRecording.dll path, it uses report key ACC, and it reports docked forms.
Namespace Modules

	Public Class AccidentRecording
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetDirectoryName() As String
			Return "Accident Recording"
		End Function

		Public Overrides Function GetNamespace() As String
			Return "JSAccidentRecording"
		End Function

		Public Overrides Function GetReportKey() As String
			Return "ACC"
		End Function

		Public Overrides ReadOnly Property HasDockedForms As Boolean
			Get
				Return True
			End Get
		End Property

	End Class

End Namespace
