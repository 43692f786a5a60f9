' Builds a menu layout of groups and their items, either from a layout XML section or from query
' group and item rows. The navigator constructor makes one DrarovikLayoutGroup for each element
' under ButtonBarLayoutFile/Groups and registers it in both its own dictionary and the caller's
' category dictionary. It then adds only the items that pass the key, access, admin and build
' checks. The string constructor keys groups by group code plus user id and attaches each query
' item to its group. DrarovikLayoutGroupItem copies its key array, which lets the item loop reuse
' one buffer.
Imports System.IO
Imports System.Xml.XPath

Public Class DrarovikLayout

	''' <summary>
	''' Keyed by group ID for layout files, or by "GROUP_CODE USER_ID" for query data; a repeated
	''' key makes Add throw.
	''' </summary>
	Dim mGroups As Dictionary(Of String, DrarovikLayoutGroup)

	''' <summary>
	''' categories must already hold "none" and every Category named in the layout, otherwise the
	''' indexer below throws KeyNotFoundException.
	''' </summary>
	Public Sub New(ByVal layout As XPathNavigator, ByRef categories As Dictionary(Of String, Modules.DrarovikModule.ModuleCategory))
		Dim groups As XPathNavigator = layout.SelectSingleNode("ButtonBarLayoutFile/Groups")
		mGroups = New Dictionary(Of String, DrarovikLayoutGroup)

		' When the RECRUITVER setting equals "VB6", Key2 values ending in either of the two
		' QuaneLia form names are replaced by the item's Key further down.
		Dim recruitmentVersion8115 As Boolean = gfncINI("RECRUITVER", True) = "VB6"

		Dim groupsIterator As XPathNodeIterator = groups.SelectChildren(XPathNodeType.Element)
		While (groupsIterator.MoveNext())
			Dim key As String = groupsIterator.Current.GetAttribute("ID", String.Empty)
			Dim name As String = groupsIterator.Current.SelectSingleNode("Text").Value
			Dim category As String = groupsIterator.Current.GetAttribute("Category", String.Empty)
			Dim imageIndex As Integer
			' ImageIndex is optional, and -1 marks that it is absent.
			If (groupsIterator.Current.SelectSingleNode("ImageIndex") IsNot Nothing) Then
				imageIndex = groupsIterator.Current.SelectSingleNode("ImageIndex").ValueAsInt
			Else
				imageIndex = -1
			End If
			Dim drarovikGroup As New DrarovikLayoutGroup(key, name, String.Empty, category, imageIndex)

			' A group with no Category attribute goes into the "none" category.
			If (category <> String.Empty) Then
				categories(category).AddGroup(key, drarovikGroup)
			Else
				categories("none").AddGroup(key, drarovikGroup)
			End If
			' The same group object is shared with its category, so an ID repeated anywhere in the
			' file makes one of the two Add calls throw.
			mGroups.Add(key, drarovikGroup)

			' Reused for every item. This is possible because DrarovikLayoutGroupItem copies
			' the array.
			Dim itemKeys(1) As String
			Dim itemName As String
			Dim itemHasLocking As Boolean = False
			Dim itemMaintenanceButtons As DotNetFunctions.MaintenanceFormButtons = DotNetFunctions.MaintenanceFormButtons.None

			' Every group element must have an Items child, otherwise SelectSingleNode returns
			' Nothing and this line throws.
			Dim itemsIterator As XPathNodeIterator = groupsIterator.Current.SelectSingleNode("Items").SelectChildren(XPathNodeType.Element)
			While (itemsIterator.MoveNext())
				itemKeys(0) = itemsIterator.Current.SelectSingleNode("Key").Value
				' Cleared so that an item without Key2 does not inherit the previous item's second
				' key.
				itemKeys(1) = Nothing

				If (itemsIterator.Current.SelectSingleNode("Key2") IsNot Nothing) Then       ' Key2 is used for preloading variations.
					itemKeys(1) = itemsIterator.Current.SelectSingleNode("Key2").Value

					If (recruitmentVersion8115) Then
						' For example, under that setting a Key2 of "X.QuaneLia.frmVacancy" is
						' replaced by the Key value, so both slots end up holding the same key.
						If (itemKeys(1).EndsWith("QuaneLia.frmVacancy") OrElse itemKeys(1).EndsWith("QuaneLia.frmCandidate")) Then
							itemKeys(1) = itemsIterator.Current.SelectSingleNode("Key").Value
						End If
					End If
				End If

				' The item keyed ".FRMEADM001.U" is kept only when the current user's settings
				' have CustomSQLCreator set; every other key passes this test.
				If (((itemKeys(0).ToString <> ".FRMEADM001.U") OrElse HRGlobalVariables.CurrentUserSettings.CustomSQLCreator)) Then

					Dim accessCheck As String = itemsIterator.Current.SelectSingleNode("Key").GetAttribute("AccessCheck", String.Empty)

					If (accessCheck <> String.Empty) Then
						' An item with an AccessCheck name is dropped unless gGetParameter gives a
						' true value for that name under either "ADM" or "VAR".
						If ((Not gfncBoolean(gGetParameter("UK", "ADM", accessCheck, "", ""))) And (Not gfncBoolean(gGetParameter("UK", "VAR", accessCheck, "", "")))) Then
							Continue While
						End If
					End If

					' Only the exact text "yes" marks an item as admin-only, and such an item is
					' hidden from users that gfncAdministrator rejects.
					If (itemsIterator.Current.SelectSingleNode("Key").GetAttribute("AdminOnly", String.Empty) = "yes") And (Not gfncAdministrator(USER_ID())) Then
						Continue While
					End If

					Dim drarovikBuildCheck As String = itemsIterator.Current.SelectSingleNode("Key").GetAttribute("DrarovikBuild", String.Empty)

					If (drarovikBuildCheck <> String.Empty) Then
						' "yes" keeps the item only when the executing assembly's directory
						' contains "Drarovik", and "no" only when it does not. Other values
						' are ignored.
						If (((drarovikBuildCheck.ToLower = "yes") And (Not Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location).Contains("Drarovik"))) OrElse ((drarovikBuildCheck.ToLower = "no") And (Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location).Contains("Drarovik")))) Then
							Continue While
						End If
					End If

					itemName = itemsIterator.Current.SelectSingleNode("Text").Value
					' Reset for each item so that a previous item's Locking or MaintenanceButtons
					' value does not carry over when this item lacks them.
					itemHasLocking = False
					itemMaintenanceButtons = DotNetFunctions.MaintenanceFormButtons.None

					If (itemsIterator.Current.SelectSingleNode("Locking") IsNot Nothing) Then
						' Only the exact text "Yes" turns locking on; any other value leaves it
						' off.
						itemHasLocking = (itemsIterator.Current.SelectSingleNode("Locking").Value = "Yes")
					End If

					If (itemsIterator.Current.SelectSingleNode("MaintenanceButtons") IsNot Nothing) Then
						' The element text is converted implicitly to the enum, so it must be text
						' that converts to the enum's underlying integer.
						itemMaintenanceButtons = itemsIterator.Current.SelectSingleNode("MaintenanceButtons").Value
					End If

					' The new item copies itemKeys, so clearing the buffer next leaves the stored
					' keys intact.
					drarovikGroup.Add(itemKeys, itemName, String.Empty, itemHasLocking, itemMaintenanceButtons)

					itemKeys(0) = Nothing
					itemKeys(1) = Nothing
				End If

			End While

		End While

	End Sub

	''' <summary>
	''' Builds groups from query data, keyed "GROUP_CODE USER_ID"; for example, group code 5 and
	''' user U1 give the key "5 U1".
	''' </summary>
	Public Sub New(ByVal xmlResult As String)
		Me.mGroups = New Dictionary(Of String, DrarovikLayoutGroup)

		' Get all the User Queries (Query Holders)
		Dim group As String = gfncGetArgument(xmlResult, "QUERY_GROUPS")
		' The Do loop reads attributes from the returned navigator, then steps to sibling rows
		' with MoveToNext until none remain.
		Dim group_node As XPathNavigator = GetADODBXMLData(group, False)

		Dim groupname As String
		Dim userid As String
		Dim group_item As DrarovikLayoutGroup
		Dim groupKey As String
		' When there are no group rows, the items are never read and the layout stays empty.
		If (Not (group_node Is Nothing)) Then

			Do
				Dim groupid As String = group_node.GetAttribute("GROUP_CODE", String.Empty)
				groupname = group_node.GetAttribute("GROUP_NAME", String.Empty)
				userid = group_node.GetAttribute("USER_ID", String.Empty)

				groupKey = groupid & " " & userid

				' Query groups have no category and no image (-1).
				group_item = New DrarovikLayoutGroup(groupKey, groupname, userid, String.Empty, -1)

				Me.mGroups.Add(groupKey, group_item)
			Loop While group_node.MoveToNext()

			' Get all the User Queries.
			Dim grpItems As String = gfncGetArgument(xmlResult, "QUERY_ITEMS")
			Dim grpItemsNode As XPathNavigator = GetADODBXMLData(grpItems, False)

			If (grpItemsNode IsNot Nothing) Then
				Dim queryID As String
				Dim queryname As String
				Dim groupitemKey As String
				Do
					queryID = grpItemsNode.GetAttribute("QUERY_CODE", String.Empty)
					queryname = grpItemsNode.GetAttribute("QUERY_NAME", String.Empty)
					userid = grpItemsNode.GetAttribute("USER_ID", String.Empty)
					' The item builds the same "GROUP_CODE USER_ID" key, so it must belong to a
					' group read above or the lookup throws.
					groupitemKey = grpItemsNode.GetAttribute("GROUP_CODE", String.Empty) & " " & userid

					' Query items get a single key, no locking and the Close maintenance button.
					mGroups(groupitemKey).Add(New String() {queryID}, queryname, userid, False, DotNetFunctions.MaintenanceFormButtons.Close)
				Loop While (grpItemsNode.MoveToNext)
			End If
		End If

	End Sub

	''' <summary>
	''' Returns a live view of the dictionary's values, not a copy, in no guaranteed order.
	''' </summary>
	ReadOnly Property Groups() As Dictionary(Of String, DrarovikLayoutGroup).ValueCollection
		Get
			Return mGroups.Values
		End Get
	End Property

End Class

''' <summary>
''' A named group of items with a key, owning user, category and image index; items keep their
''' insertion order.
''' </summary>
Public Class DrarovikLayoutGroup

	Dim mExpBarItems As List(Of DrarovikLayoutGroupItem)
	Dim mKey As String
	Dim mName As String
	Dim mCategory As String
	Dim mImageIndex As Integer
	Dim mUser As String

	Public Sub New(ByVal key As String, ByVal name As String, ByVal user As String, ByVal category As String, ByVal imageIndex As Integer)
		mExpBarItems = New List(Of DrarovikLayoutGroupItem)
		mKey = key
		mName = name
		mCategory = category
		mImageIndex = imageIndex
		mUser = user
	End Sub

	Public Sub Add(ByVal keys As String(), ByVal name As String, ByVal user As String, ByVal hasLocking As Boolean, ByVal maintenanceButtons As DotNetFunctions.MaintenanceFormButtons)
		mExpBarItems.Add(New DrarovikLayoutGroupItem(keys, name, user, hasLocking, maintenanceButtons))
	End Sub

	Public ReadOnly Property User() As String
		Get
			Return mUser
		End Get
	End Property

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

	Public ReadOnly Property Category() As String
		Get
			Return mCategory
		End Get
	End Property

	Public ReadOnly Property ImageIndex() As Integer
		Get
			Return mImageIndex
		End Get
	End Property

	''' <summary>
	''' Returns the internal list itself, so a caller that modifies it changes the group.
	''' </summary>
	Public ReadOnly Property Items() As List(Of DrarovikLayoutGroupItem)
		Get
			Return mExpBarItems
		End Get
	End Property

End Class

''' <summary>
''' A menu entry holding one or two keys plus its display and form settings.
''' </summary>
Public Class DrarovikLayoutGroupItem

	''' <summary>
	''' Selects which stored key Key(favourKey) prefers.
	''' </summary>
	Enum GroupItemKey
		One
		Two
	End Enum

	Dim mKeys As String()
	Dim mName As String
	Dim mHasLocking As Boolean
	Dim mUser As String
	Dim mMaintenanceButtons As DotNetFunctions.MaintenanceFormButtons

	Public Sub New(ByVal keys As String(), ByVal name As String, ByVal user As String, ByVal hasLocking As Boolean, ByVal maintenanceButtons As DotNetFunctions.MaintenanceFormButtons)
		' Copies the array so callers may reuse or clear their own.
		mKeys = New String(keys.Length - 1) {}
		Array.Copy(keys, mKeys, keys.Length)
		mName = name
		mHasLocking = hasLocking
		mMaintenanceButtons = maintenanceButtons
		mUser = user
	End Sub

	''' <summary>
	''' Returns the internal copy, not a new array.
	''' </summary>
	Public ReadOnly Property AllKeys() As String()
		Get
			Return mKeys
		End Get
	End Property

	Public ReadOnly Property Key() As String
		Get
			Return Me.Key(GroupItemKey.One)
		End Get
	End Property

	Public ReadOnly Property Key(ByVal favourKey As GroupItemKey) As String
		Get
			' Falls back to the first key when the second is Nothing or empty, because VB's <>
			' treats Nothing as equal to String.Empty. Asking for Two needs a two-slot key array,
			' as layout-file items have.
			If ((favourKey = GroupItemKey.Two) AndAlso (mKeys(1) <> String.Empty)) Then
				Return mKeys(1)
			Else
				Return mKeys(0)
			End If
		End Get
	End Property

	Public ReadOnly Property Name() As String
		Get
			Return mName
		End Get
	End Property

	Public ReadOnly Property HasLocking() As Boolean
		Get
			Return mHasLocking
		End Get
	End Property

	Public ReadOnly Property User() As String
		Get
			Return mUser
		End Get
	End Property

	Public ReadOnly Property MaintenanceButtons() As DotNetFunctions.MaintenanceFormButtons
		Get
			Return mMaintenanceButtons
		End Get
	End Property

End Class
