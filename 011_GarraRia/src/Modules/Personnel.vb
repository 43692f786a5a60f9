' Describes Personnel, with namespace JSPersonnel and report key PNL; GetAssembly always throws
' instead of loading the DLL path the base class would build.
Namespace Modules

	Public Class Personnel
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetAssembly() As System.Reflection.Assembly
			Throw New Exception("Personnel is not a .NET library.")
		End Function

		Public Overrides Function GetDirectoryName() As String
			Return "Personnel"
		End Function

		Public Overrides Function GetNamespace() As String
			Return "JSPersonnel"
		End Function

		Public Overrides Function GetReportKey() As String
			Return "PNL"
		End Function

	End Class

End Namespace
