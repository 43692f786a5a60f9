' Describes the HRRecord module, which has no report key and whose GetAssembly always throws.
Namespace Modules

	Public Class HRRecord
		Inherits DrarovikModuleBase

		Public Sub New(ByVal allowedModules As String)
			MyBase.New(allowedModules)
		End Sub

		Public Overrides Function GetAssembly() As System.Reflection.Assembly
			Throw New Exception("System Setup is not a .NET library.")
		End Function

		Public Overrides Function GetDirectoryName() As String
			Return "HRRecord"
		End Function

		Public Overrides Function GetBBLFileName() As String
			' HRRecord-HESA.bbl is used when the cached HESAONLY value is True, otherwise
			' HRRecord.bbl. The flag is read while the base constructor builds the layout path.
			If CType(Cache.Get("HESAONLY").Value, Boolean) Then
				Return GetDirectoryName() & "-HESA.bbl"
			Else
				Return GetDirectoryName() & ".bbl"
			End If
		End Function

		Public Overrides Function GetNamespace() As String
			Return "JSHRRecord"
		End Function

		Public Overrides Function GetReportKey() As String
			Return String.Empty
		End Function

	End Class

End Namespace
