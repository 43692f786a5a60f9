' Base class for module descriptors. Subclasses supply the directory, namespace and report key,
' and the base class derives the assembly path and BBL file name from them. The constructor picks
' a layout file and immediately builds the DrarovikModule, calling overridable methods during base
' construction, so overrides must not depend on subclass fields.
Imports System.IO
Imports System.Reflection

Namespace Modules

	Public MustInherit Class DrarovikModuleBase
		Implements IDrarovikModule

		Dim drarovikMod As DrarovikModule

		Public Overridable Function GetAssembly() As System.Reflection.Assembly Implements IDrarovikModule.GetAssembly
			Return Assembly.LoadFrom(GetAssemblyPath())
		End Function

		Public Overridable Function GetAssemblyPath() As String Implements IDrarovikModule.GetAssemblyPath
			' For example, directory "Payroll" and namespace "JSPayroll" give <app
			' root>\Payroll\JSPayroll.dll.
			Return Path.Combine(gfncGetAppRootPath, GetDirectoryName & "\" & GetNamespace() & ".dll")
		End Function

		Public Overridable Function GetBBLFileName() As String Implements IDrarovikModule.GetBBLFileName
			Return GetDirectoryName() & ".bbl"
		End Function

		Public MustOverride Function GetDirectoryName() As String Implements IDrarovikModule.GetDirectoryName
		Public MustOverride Function GetNamespace() As String Implements IDrarovikModule.GetNamespace
		Public MustOverride Function GetReportKey() As String Implements IDrarovikModule.GetReportKey

		''' <summary>
		''' Parameterless construction always throws, so subclasses must call New(allowedModules).
		''' </summary>
		Public Sub New()
			MyBase.New()
			Throw New Exception("Allowed Modules must be passed in")
		End Sub

		Public Sub New(ByVal allowedModules As String)
			MyBase.New()
			Dim groupid As String = USERGROUP_ID(USER_ID)
			Dim strGroupID As String = ""
			Dim strLayoutFile As String = ""
			If groupid.Length > 0 Then
				strGroupID = groupid + "_"
			End If

			' For example, group id 12 with Payroll.bbl tries
			' <root>\Payroll\LayoutData\12_Payroll.bbl. If that file is absent or the group id is
			' empty, <root>\Payroll\LayoutData\Payroll.bbl is used.
			strLayoutFile = gfncGetAppRootPath() + "\" + GetDirectoryName() + "\LayoutData\" + strGroupID + GetBBLFileName()

			If (Not File.Exists(strLayoutFile)) Then
				strLayoutFile = gfncGetAppRootPath() + "\" + GetDirectoryName() + "\LayoutData\" + GetBBLFileName()
			End If

			' Opens and checks the chosen file now, so a missing fallback file throws from the
			' module's constructor.
			drarovikMod = New DrarovikModule(allowedModules, strLayoutFile)
		End Sub

		Public ReadOnly Property BBL() As DrarovikModule Implements IDrarovikModule.BBL
			Get
				Return drarovikMod
			End Get
		End Property

		Public Overridable ReadOnly Property HasDockedForms As Boolean Implements IDrarovikModule.HasDockedForms
			Get
				Return False
			End Get
		End Property

	End Class

End Namespace
