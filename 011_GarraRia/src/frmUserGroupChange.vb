' Lets the user move users between two user groups and then write the new assignments back to the
' database. Load reads every group from admusrgrp, adds a synthetic "NGRP" / "No Group" entry and
' binds the groups to two combos. Each group's members are fetched from admuser the first time
' that group is chosen in either combo, then cached in the shared usergroups list. The move
' buttons shift lstUser objects between the two cached member lists, and nothing reaches the
' database until Save issues one UPDATE per loaded group. Both combo handlers also stop the same
' group being shown on both sides.
Imports System.ComponentModel

Public Class frmUserGroupChange

    ''' <summary>
    ''' One user row: UserID holds admuser.user_id and Description holds admuser.name, which the
    ''' list boxes display through DisplayMember and ValueMember.
    ''' </summary>
    Public Class lstUser
        Public Property UserID As String
        Public Property Description As String

        Public Sub New(user As String, descript As String)
            UserID = user
            Description = descript
        End Sub
    End Class

    ''' <summary>
    ''' One group and its cached members; Users is the list a list box binds to, so edits to it show
    ''' up in the bound list box.
    ''' </summary>
    Public Class lstUserGroup
        Public Property GroupID As String
        Public Property Description As String
        Public Property Users As BindingList(Of lstUser)
        ''' <summary>
        ''' True once the group's members have been queried; from then on Users is the working copy,
        ''' and btnSave writes only groups with this flag set.
        ''' </summary>
        Public Property Loaded As Boolean


        Public Sub New(group As String, description As String, users As BindingList(Of lstUser), load As Boolean)
            GroupID = group
            Me.Description = description
            Me.Users = users
            Loaded = load
        End Sub

    End Class

    Private lstBBinding As New BindingList(Of lstUser)                   'list of lstUser class items
    Private lstABinding As New BindingList(Of lstUser)                   'list of lstUser class items

    ''' <summary>
    ''' Shared cache of every group, including NGRP; both combos and all buttons find their group
    ''' here by matching GroupID.
    ''' </summary>
    Private usergroups As New List(Of lstUserGroup)             'list of lstUserGroup class items

    Private Sub frmUserGroupChange_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        usergroups = GetUserGroups()

        ' Two separate dictionaries and BindingSources give the combos independent positions, so
        ' choosing in one does not move the other.
        Dim cboAstruct As Dictionary(Of String, String) = GetGroupForCombo(usergroups)
        Dim cboBstruct As Dictionary(Of String, String) = GetGroupForCombo(usergroups)


        If Not cboAstruct Is Nothing Then

            Dim BindsourceA As New BindingSource(cboAstruct, Nothing)
            cboGroupA.DataSource = BindsourceA
            cboGroupA.DisplayMember = "Value"
            cboGroupA.ValueMember = "Key"
        End If


        If Not cboBstruct Is Nothing Then

            Dim BindsourceB As New BindingSource(cboBstruct, Nothing)
            cboGroupB.DataSource = BindsourceB
            cboGroupB.DisplayMember = "Value"
            cboGroupB.ValueMember = "Key"

            ' B starts on the second entry and A on the first, so the two sides begin on different
            ' groups; setting each index fires that combo's handler, which loads its members.
            If cboGroupB.Items.Count > 0 Then
                cboGroupB.SelectedIndex = 1
            End If

            If cboGroupA.Items.Count > -1 Then
                cboGroupA.SelectedIndex = 0
            End If

        End If

    End Sub

    ''' <summary>
    ''' Maps GroupID to Description for a combo, for example {"ADM" → "Admins", "NGRP" → "No
    ''' Group"}; a repeated GroupID makes Dictionary.Add throw, and a null or empty list returns
    ''' Nothing so Load skips binding.
    ''' </summary>
    Private Function GetGroupForCombo(ByRef listgroup As List(Of lstUserGroup)) As Dictionary(Of String, String)

        Dim comboStruct As New Dictionary(Of String, String)

        If Not listgroup Is Nothing AndAlso listgroup.Count > 0 Then

            For Each lstgrp As lstUserGroup In listgroup
                comboStruct.Add(lstgrp.GroupID, lstgrp.Description)
            Next

            Return comboStruct

        End If

        Return Nothing


    End Function

    ''' <summary>
    ''' Appends each admusrgrp row to the usergroups field itself and returns that same list, or
    ''' Nothing when the query reports failure; NGRP is always appended last.
    ''' </summary>
    Private Function GetUserGroups() As List(Of lstUserGroup)

        Dim rs As New ADODB.Recordset
        Dim strSQL As String
        strSQL = "select * from admusrgrp"

        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable


        If gfncEnquiryRecordSet(strSQL, rs, "") Then

            Dim code_id As String
            Dim description As String

            rs.MoveFirst()

            While Not rs.EOF
                code_id = rs.Fields("CODE_ID").Value
                description = rs.Fields("DESCRIPTION").Value

                usergroups.Add(New lstUserGroup(code_id, description, New BindingList(Of lstUser), False))
                rs.MoveNext()
            End While

            'blank group
            usergroups.Add(New lstUserGroup("NGRP", "No Group", New BindingList(Of lstUser), False))
        Else
            Return Nothing
        End If

        Return usergroups


    End Function

    'changed 17-12-2020 original returning KeyValuePair causes exception
    Private Function GetGroupID(ByVal value As ComboBox) As String

        Dim stroutput As String = Nothing


        ' SelectedValue is normally the Key string, but when it comes back as the whole
        ' KeyValuePair item the conversion to String throws, and the catch extracts the Key
        ' instead.
        Try
            stroutput = value.SelectedValue
        Catch ex As Exception

            stroutput = CType(value.SelectedValue, KeyValuePair(Of String, String)).Key

        End Try


        Return stroutput

    End Function

    ''' <summary>
    ''' Predicate for FindIndex that matches the group currently selected in cboGroupA.
    ''' </summary>
    Private Function GetUserGroupA(ByVal value As lstUserGroup) As Boolean

        If value.GroupID = GetGroupID(cboGroupA) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Rejects choosing B's group, loads A's members on first use, then binds lstGroupA to that
    ''' group's cached list; any exception is swallowed.
    ''' </summary>
    Private Sub cboGroupA_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboGroupA.SelectedIndexChanged
        Try

            If Not cboGroupB.SelectedValue Is Nothing Then
                If cboGroupA.SelectedValue = cboGroupB.SelectedValue Then

                    gsubError("You cannot select the same group that is being displayed in the opposite list", True)

                    ' Moves A next to B's position: with B at index 3, A becomes 2; with B at
                    ' index 0, A becomes 1. Changing SelectedIndex re-enters this handler for the
                    ' new group.
                    If cboGroupB.SelectedIndex - 1 >= 0 Then
                        cboGroupA.SelectedIndex = cboGroupB.SelectedIndex - 1
                    Else
                        If cboGroupB.SelectedIndex + 1 <= cboGroupB.Items.Count Then
                            cboGroupA.SelectedIndex = cboGroupB.SelectedIndex + 1
                        Else
                            cboGroupA.SelectedValue = Nothing
                        End If

                    End If

                End If
            End If

            ' Finds the usergroups entry whose GroupID equals the current combo value.
            Dim lstUsrA As lstUserGroup = usergroups(usergroups.FindIndex(AddressOf GetUserGroupA))

            If lstUsrA Is Nothing Then
                Exit Sub
            Else
                ' Already loaded groups are rebound without a query, so the nested call from the
                ' re-entry above and the outer continuation do not add the members twice.
                If lstUsrA.Loaded Then

                    lstGroupA.DataSource = lstUsrA.Users              'Set List sources
                    lstGroupA.DisplayMember = "Description"
                    lstGroupA.ValueMember = "UserID"

                Else

                    Dim rstUsers As New ADODB.Recordset
                    Dim strSQL As String

                    Dim groupid As String = GetGroupID(cboGroupA)

                    ' NGRP stands for users whose group_id is the empty string.
                    If groupid = "NGRP" Then
                        strSQL = "select * from admuser where group_id = ''"
                    Else
                        ' Single quotes are doubled so a GroupID such as O'X becomes 'O''X' inside
                        ' the SQL literal.
                        strSQL = String.Format("select * from admuser where group_id = '{0}'", Replace(groupid, "'", "''"))
                    End If


                    If gfncEnquiryRecordSet(strSQL, rstUsers, "") Then

                        Dim user_id As String
                        Dim username As String

                        rstUsers.MoveFirst()

                        While Not rstUsers.EOF

                            user_id = rstUsers.Fields("user_id").Value
                            username = rstUsers.Fields("name").Value

                            lstUsrA.Users.Add(New lstUser(user_id, username))
                            rstUsers.MoveNext()

                        End While

                    End If


                    ' The flag is set after the query attempt whatever its outcome, so this group
                    ' is not queried again for the life of the form.
                    lstUsrA.Loaded = True

                    lstGroupA.DataSource = lstUsrA.Users              'Set List sources
                    lstGroupA.DisplayMember = "Description"
                    lstGroupA.ValueMember = "UserID"

                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Function GetUserGroupB(ByVal value As lstUserGroup) As Boolean

        If value.GroupID = GetGroupID(cboGroupB) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Mirror of the cboGroupA handler with the roles of A and B swapped, including the
    ''' adjacent-index fallback and the lazy member load.
    ''' </summary>
    Private Sub cboGroupB_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboGroupB.SelectedIndexChanged
        Try

            If Not cboGroupA.SelectedValue Is Nothing Then
                If cboGroupB.SelectedValue = cboGroupA.SelectedValue Then

                    gsubError("You cannot select the same group that is being displayed in the opposite list", True)

                    If cboGroupA.SelectedIndex - 1 >= 0 Then
                        cboGroupB.SelectedIndex = cboGroupA.SelectedIndex - 1
                    Else
                        If cboGroupA.SelectedIndex + 1 <= cboGroupA.Items.Count Then
                            cboGroupB.SelectedIndex = cboGroupA.SelectedIndex + 1
                        Else
                            cboGroupB.SelectedValue = Nothing
                        End If
                    End If

                End If
            End If

            Dim lstUsrB As lstUserGroup = usergroups(usergroups.FindIndex(AddressOf GetUserGroupB))


            If lstUsrB Is Nothing Then
                Exit Sub
            Else

                If lstUsrB.Loaded Then

                    lstGroupB.DataSource = lstUsrB.Users              'Set List sources
                    lstGroupB.DisplayMember = "Description"
                    lstGroupB.ValueMember = "UserID"

                Else

                    Dim rstUsers As New ADODB.Recordset
                    Dim strSQL As String

                    Dim groupid As String = GetGroupID(cboGroupB)

                    If groupid = "NGRP" Then
                        strSQL = "select * from admuser where group_id = ''"
                    Else
                        strSQL = String.Format("select * from admuser where group_id = '{0}'", Replace(groupid, "'", "''"))
                    End If

                    If gfncEnquiryRecordSet(strSQL, rstUsers, "") Then

                        Dim user_id As String
                        Dim username As String

                        rstUsers.MoveFirst()

                        While Not rstUsers.EOF

                            user_id = rstUsers.Fields("user_id").Value
                            username = rstUsers.Fields("name").Value

                            lstUsrB.Users.Add(New lstUser(user_id, username))
                            rstUsers.MoveNext()

                        End While

                    End If

                    lstUsrB.Loaded = True
                    lstGroupB.DataSource = lstUsrB.Users              'Set List sources
                    lstGroupB.DisplayMember = "Description"
                    lstGroupB.ValueMember = "UserID"

                End If

            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The All buttons replace a group's Users with a new list, so the list boxes must be rebound;
    ''' clearing DataSource first forces a rebind even when the same list object is passed again.
    ''' </summary>
    Private Sub CheckDataSources(ByRef listB As BindingList(Of lstUser), ByRef listA As BindingList(Of lstUser))


        lstGroupB.DataSource = Nothing
        lstGroupB.DataSource = listB              'Set List sources
        lstGroupB.DisplayMember = "Description"
        lstGroupB.ValueMember = "UserID"


        lstGroupA.DataSource = Nothing
        lstGroupA.DataSource = listA              'Set List sources
        lstGroupA.DisplayMember = "Description"
        lstGroupA.ValueMember = "UserID"

    End Sub

    ''' <summary>
    ''' Appends every lstUser instance from A's list to B's list, then gives group A a fresh empty
    ''' list instead of clearing the old one; the database changes only on Save.
    ''' </summary>
    Private Sub btnAlltoB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAlltoB.Click

        Dim lstUsrA As lstUserGroup = usergroups(usergroups.FindIndex(AddressOf GetUserGroupA))
        Dim lstUsrB As lstUserGroup = usergroups(usergroups.FindIndex(AddressOf GetUserGroupB))

        If lstUsrA Is Nothing Or lstUsrB Is Nothing Then
            Exit Sub
        Else
            'This technically doesn't work for copying physical data across -
            If lstUsrA.Users.Count > 0 Then

                For counter As Integer = 0 To lstUsrA.Users.Count - 1
                    lstUsrB.Users.Add(lstUsrA.Users(counter))
                Next

                lstUsrA.Users = New BindingList(Of lstUser)

            End If

            CheckDataSources(lstUsrB.Users, lstUsrA.Users)

        End If

    End Sub

    ''' <summary>
    ''' Same as btnAlltoB_Click in reverse: B's users are appended to A and group B receives a new
    ''' empty list.
    ''' </summary>
    Private Sub btnAlltoA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAlltoA.Click

        Dim lstUsrA As lstUserGroup = usergroups(usergroups.FindIndex(AddressOf GetUserGroupA))
        Dim lstUsrB As lstUserGroup = usergroups(usergroups.FindIndex(AddressOf GetUserGroupB))

        If lstUsrA Is Nothing Or lstUsrB Is Nothing Then
            Exit Sub
        Else
            'This technically doesn't work for copying physical data across -
            If lstUsrB.Users.Count > 0 Then

                For counter As Integer = 0 To lstUsrB.Users.Count - 1
                    lstUsrA.Users.Add(lstUsrB.Users(counter))
                Next

                lstUsrB.Users = New BindingList(Of lstUser)

            End If

            CheckDataSources(lstUsrB.Users, lstUsrA.Users)

        End If

    End Sub

    ''' <summary>
    ''' Moves only the users highlighted in lstGroupA; because the list box is bound to these
    ''' BindingLists, Add and Remove update both list boxes without a rebind.
    ''' </summary>
    Private Sub btnSingletoB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSingletoB.Click

        Dim lstUsrA As lstUserGroup = usergroups(usergroups.FindIndex(AddressOf GetUserGroupA))
        Dim lstUsrB As lstUserGroup = usergroups(usergroups.FindIndex(AddressOf GetUserGroupB))

        If lstUsrA Is Nothing Or lstUsrB Is Nothing Then
            Exit Sub
        Else
            If Not lstGroupA.SelectedIndex < 0 Then
                Try

                    ' The selection is copied first because removing items from the bound list
                    ' changes SelectedItems while it would be iterated.
                    Dim selectedItems As New List(Of lstUser)

                    For i As Integer = 0 To lstGroupA.SelectedItems.Count - 1
                        selectedItems.Add(CType(lstGroupA.SelectedItems(i), lstUser))
                    Next

                    For Each item As lstUser In selectedItems
                        lstUsrB.Users.Add(item)
                        lstUsrA.Users.Remove(item)
                    Next

                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

            End If

        End If

    End Sub

    ''' <summary>
    ''' Predicate that compares GroupID with cboGroupA.SelectedValue directly, without going through
    ''' GetGroupID.
    ''' </summary>
    Private Function GetlistItem(ByVal value As lstUserGroup) As Boolean

        If value.GroupID = cboGroupA.SelectedValue Then
            Return True
        Else
            Return False
        End If

    End Function


    ''' <summary>
    ''' Mirror of btnSingletoB_Click: the users selected in lstGroupB move to group A.
    ''' </summary>
    Private Sub btnSingletoA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSingletoA.Click

        Dim lstUsrA As lstUserGroup = usergroups(usergroups.FindIndex(AddressOf GetUserGroupA))
        Dim lstUsrB As lstUserGroup = usergroups(usergroups.FindIndex(AddressOf GetUserGroupB))

        If lstUsrA Is Nothing Or lstUsrB Is Nothing Then
            Exit Sub
        Else
            If Not lstGroupB.SelectedIndex < 0 Then
                Try

                    Dim selectedItems As New List(Of lstUser)

                    For i As Integer = 0 To lstGroupB.SelectedItems.Count - 1
                        selectedItems.Add(CType(lstGroupB.SelectedItems(i), lstUser))
                    Next

                    For Each item As lstUser In selectedItems
                        lstUsrA.Users.Add(item)
                        lstUsrB.Users.Remove(item)
                    Next

                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

            End If

        End If

    End Sub

    ''' <summary>
    ''' Writes membership for every loaded group; unloaded groups are skipped, so their users keep
    ''' their stored group_id.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click

        For Each itemGroup In usergroups
            If itemGroup.Loaded Then
                Try

                    Dim users As New List(Of String)

                    For Each item As lstUser In itemGroup.Users
                        ' Each ID has trailing spaces removed and its quotes doubled, so IDs "JS
                        ' " and "O'B" become 'JS','O''B'.
                        users.Add("'" & Replace(RTrim(item.UserID), "'", "''") & "'")
                    Next

                    Dim group As String = Nothing
                    ' NGRP is saved as an empty GROUP_ID, matching the query used when its members
                    ' are loaded.
                    If itemGroup.GroupID = "NGRP" Then
                        group = ""
                    Else
                        group = itemGroup.GroupID
                    End If

                    ' A loaded group with no members issues no statement; users moved out of it
                    ' are written under the group that now holds them. Example: UPDATE ADMUSER SET
                    ' GROUP_ID = 'ADM' WHERE USER_ID IN ('JS','O''B').
                    If users.Count > 0 Then
                        gDataUpdate(String.Format("UPDATE ADMUSER SET GROUP_ID = '{0}' WHERE USER_ID IN ({1})", Replace(group, "'", "''"), String.Join(",", users.ToArray())), "")
                    End If


                Catch ex As Exception
                    ' The first failure stops the loop, and updates already sent for earlier
                    ' groups are not undone here.
                    gsubError("There was an issue saving the User Groups.", True)
                    Exit Sub
                End Try
            End If
        Next

        ' Reached only when every loaded group has been processed without an exception.
        gsubMessage("User Groups saved", "Success", MsgBoxStyle.OkOnly)

    End Sub

End Class
