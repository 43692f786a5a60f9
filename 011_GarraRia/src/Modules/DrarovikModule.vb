' Describes one application module from its BBL XML file. The constructor reads the identity
' fields at once and sets the enabled flag from one character of allowedModules. Categories and
' the layout are loaded lazily, re-parsing the file on the first access to a property that calls
' LoadBBL. LoadModules builds the fixed set of module descriptors, keyed mostly by BBL Id, and
' GetModuleByNameSpace searches that set.
Imports System.IO
Imports System.Xml.XPath

Namespace Modules

	Public Class DrarovikModule

		Dim jsfileName As String
		Dim jsModuleName As String
		Dim jsModuleId As String
		Dim jsGroupsInLeftColumn As String
		Dim jsModuleOrder As Integer
		Dim jsSP As String
		''' <summary>
		''' Set by LoadBBL so the file is parsed for its layout at most once for each instance.
		''' </summary>
		Dim isBBLLoaded As Boolean = False
		Dim layout As DrarovikLayout
		Dim mCategories As Dictionary(Of String, ModuleCategory)
		''' <summary>
		''' Holds the Categories element's Default attribute, or "none" when the file has no
		''' Categories element.
		''' </summary>
		Dim mDefaultCategory As String
		Dim mIsEnabled As Boolean = False

		''' <summary>
		''' The groups of one module that share a category key; DrarovikLayout fills it while
		''' loading.
		''' </summary>
		Public Class ModuleCategory

			Dim mKey As String
			Dim mName As String
			Dim mGroups As Dictionary(Of String, GarraRia.DrarovikLayoutGroup)

			Public Sub New(ByVal key As String, ByVal name As String)
				mKey = key
				mName = name
				mGroups = New Dictionary(Of String, GarraRia.DrarovikLayoutGroup)
			End Sub

			''' <summary>
			''' A repeated key throws ArgumentException.
			''' </summary>
			Public Sub AddGroup(ByVal key As String, ByVal group As DrarovikLayoutGroup)
				mGroups.Add(key, group)
			End Sub

			Public ReadOnly Property Key() As String
				Get
					Return mKey
				End Get
			End Property

			Public ReadOnly Property Name() As String
				Get
					Return mName
				End Get
			End Property

			Public ReadOnly Property Groups() As Dictionary(Of String, DrarovikLayoutGroup).ValueCollection
				Get
					Return mGroups.Values
				End Get
			End Property

		End Class

		''' <summary>
		''' Reads only header fields here; the root element must be named DrarovikSystems.
		''' </summary>
		Public Sub New(ByVal allowedModules As String, ByVal BBLFile As String)
			Dim metadata As New XPathDocument(BBLFile)
			Dim xmlNav As XPathNavigator = metadata.CreateNavigator()

			If Not IsDrarovikSystemsXMLFile(xmlNav) Then
				Throw New ArgumentOutOfRangeException("This is not a DrarovikSystems BBL file")
			End If

			Me.jsfileName = BBLFile
			' After IsDrarovikSystemsXMLFile the navigator sits on the root element, so these
			' relative selections find its children; JSModuleOrder uses an absolute path instead.
			Me.jsModuleName = xmlNav.SelectSingleNode("JSModuleName").Value
			Me.jsModuleId = xmlNav.SelectSingleNode("JSModuleID").Value
			Me.jsGroupsInLeftColumn = xmlNav.SelectSingleNode("JSGroupsInLeftColumn").Value
			Me.jsModuleOrder = xmlNav.SelectSingleNode("/DrarovikSystems/JSModuleOrder").ValueAsInt
			Me.jsSP = xmlNav.SelectSingleNode("JS_SP").Value
			' gfncDecryptSEKPosition yields an index into allowedModules, and the module is
			' enabled only when that character is "1"; an index past the end throws.
			Me.mIsEnabled = CType(allowedModules(gfncDecryptSEKPosition(Me.jsSP, Me.jsModuleId)), String) = "1"
		End Sub

		Private Function IsDrarovikSystemsXMLFile(ByVal xmlNav As XPathNavigator) As Boolean
			' Moves the caller's navigator onto the root element as a side effect, and both
			' callers rely on this position afterwards.
			xmlNav.MoveToFirstChild()

			If (xmlNav.Name <> "DrarovikSystems") Then
				Return False
			End If

			Return True
		End Function

		Private Sub LoadBBL()
			If (Not Me.isBBLLoaded) Then
				Dim metadata As New XPathDocument(Me.jsfileName)
				Dim xmlNav As XPathNavigator = metadata.CreateNavigator()

				If Not IsDrarovikSystemsXMLFile(xmlNav) Then
					Throw New ArgumentOutOfRangeException("This is not a DrarovikSystems BBL file")
				End If

				mCategories = New Dictionary(Of String, ModuleCategory)
				' "none" always exists so that groups without a category have a home.
				' HasCategories counts it, so it is true only when the file declares at least one
				' more category.
				mCategories.Add("none", New ModuleCategory("none", "No Category"))
				mDefaultCategory = "none"
				If (xmlNav.SelectSingleNode("Categories") IsNot Nothing) Then
					' A missing Default attribute yields an empty string here.
					mDefaultCategory = xmlNav.SelectSingleNode("Categories").GetAttribute("Default", String.Empty)
					Dim cat As XPathNodeIterator = xmlNav.SelectSingleNode("Categories").SelectChildren(XPathNodeType.Element)
					While (cat.MoveNext())
						' Category ids must be unique and must not be "none", otherwise Add
						' throws; the display name is the element's text.
						mCategories.Add(cat.Current.GetAttribute("id", String.Empty), New ModuleCategory(cat.Current.GetAttribute("id", String.Empty), cat.Current.Value))
					End While
				End If

				' Must follow the category load, because DrarovikLayout adds each group into these
				' categories.
				Me.layout = New DrarovikLayout(xmlNav.SelectSingleNode("JanusLayout").Clone(), mCategories)

				' Set only after a complete load, so a load that throws is attempted again on the
				' next access.
				isBBLLoaded = True
			End If
		End Sub

		Private Shared Sub AddModule(ByVal moduleList As Dictionary(Of String, IDrarovikModule), ByVal drarovikMod As IDrarovikModule)
			' Keyed by the module's BBL Id, so a repeated Id throws.
			moduleList.Add(drarovikMod.BBL.Id, drarovikMod)
		End Sub

		''' <summary>
		''' Each module constructor opens its BBL file, so a missing or malformed file makes
		''' LoadModules throw.
		''' </summary>
		Public Shared Function LoadModules(ByVal allowedModules As String) As Dictionary(Of String, IDrarovikModule)
			Dim retModuleClasses As Dictionary(Of String, IDrarovikModule)
			retModuleClasses = New Dictionary(Of String, IDrarovikModule)
			AddModule(retModuleClasses, New AccidentRecording(allowedModules))
			AddModule(retModuleClasses, New HESA(allowedModules))
			' HRRecord is keyed by the fixed string "HRRecord", not by its BBL Id.
			retModuleClasses.Add("HRRecord", New HRRecord(allowedModules))
			AddModule(retModuleClasses, New OccupationalSick(allowedModules))
			AddModule(retModuleClasses, New P11(allowedModules))
			AddModule(retModuleClasses, New Payroll(allowedModules))
			AddModule(retModuleClasses, New PDF(allowedModules))
			AddModule(retModuleClasses, New Personnel(allowedModules))
			AddModule(retModuleClasses, New Recruitment(allowedModules))
			AddModule(retModuleClasses, New SecurityBadges(allowedModules))
			AddModule(retModuleClasses, New SessionContracts(allowedModules))
			AddModule(retModuleClasses, New SIR(allowedModules))
			AddModule(retModuleClasses, New StaffDevelopment(allowedModules))
			AddModule(retModuleClasses, New SystemSetup(allowedModules))
			AddModule(retModuleClasses, New Workflow(allowedModules))
			AddModule(retModuleClasses, New WorkforceCensus(allowedModules))
			AddModule(retModuleClasses, New FEWorkforce(allowedModules))
			Return retModuleClasses
		End Function

		''' <summary>
		''' Linear search that returns the first module whose GetNamespace matches exactly, or
		''' Nothing.
		''' </summary>
		Public Shared Function GetModuleByNameSpace(ByVal modules As Dictionary(Of String, IDrarovikModule), ByVal ns As String) As IDrarovikModule
			For Each mod1 As IDrarovikModule In modules.Values
				If (mod1.GetNamespace = ns) Then
					Return mod1
				End If
			Next

			Return Nothing
		End Function

		''' <summary>
		''' Id, Name, IsEnabled and Order come from the constructor; the other properties trigger
		''' LoadBBL first.
		''' </summary>
		Public ReadOnly Property IsEnabled As Boolean
			Get
				Return mIsEnabled
			End Get
		End Property

		Public ReadOnly Property Id() As String
			Get
				Return Me.jsModuleId
			End Get
		End Property

		Public ReadOnly Property Name() As String
			Get
				Return Me.jsModuleName
			End Get
		End Property

		Public ReadOnly Property DefaultCategory() As String
			Get
				LoadBBL()
				Return mDefaultCategory
			End Get
		End Property

		Public ReadOnly Property Categories() As Dictionary(Of String, ModuleCategory).ValueCollection
			Get
				LoadBBL()
				Return mCategories.Values
			End Get
		End Property

		''' <summary>
		''' An empty category returns every group in the layout; otherwise it returns the named
		''' category's groups and throws on an unknown key.
		''' </summary>
		Public ReadOnly Property Groups(Optional ByVal category As String = "") As Dictionary(Of String, DrarovikLayoutGroup).ValueCollection
			Get
				LoadBBL()

				If (category = String.Empty) Then
					Return Me.layout.Groups
				Else
					Return mCategories(category).Groups
				End If
			End Get
		End Property

		Public ReadOnly Property GroupsInLeftColumn() As String
			Get
				LoadBBL()
				Return Me.jsGroupsInLeftColumn
			End Get
		End Property

		Public ReadOnly Property Order() As Integer
			Get
				Return jsModuleOrder
			End Get
		End Property

		Public ReadOnly Property HasCategories() As Boolean
			Get
				LoadBBL()
				Return (mCategories.Count > 1)
			End Get
		End Property

	End Class

End Namespace
