' Stand-in for the VB6 screen libraries GP<module>FO (GPADMFO, GPPNLFO, GPPAYFO; this file is shared
' by their stand-in projects): opens a screen by name with its XML arguments (FORM_NAME, ARG_n,
' NO_ARGS). The screens the desktop itself drives work on the database through the environment's
' connection: notes (frmMADM010), record locks (frmEADM012), the query chosen for the desktop
' (frmMADM001) and the two queries of an exceptions run (frmMADM017); any other screen opens as a
' plain window that shows what it was opened with.
Imports System.Windows.Forms

''' <summary>What each library's FormLauncher does; the libraries differ only in their ProgId.</summary>
Public MustInherit Class FormLauncherBase

    ''' <summary>Opens the screen named in the arguments (FORM_NAME, ARG_n, NO_ARGS).</summary>
    Public Sub gsubLaunchDLLForm(ByVal xmlArguments As String, ByVal environment As Object)
        Screens.Launch(xmlArguments, environment)
    End Sub

    ''' <summary>The screen formName, to be opened through its GetArguments.</summary>
    Public Function fncGetForm(ByVal formName As String, ByVal environment As Object) As Object
        Return New Screen(formName, environment)
    End Function

End Class

Friend Module Screens

    Friend Function Arg(xml As String, tag As String) As String
        Dim startAt As Integer = xml.IndexOf("<" & tag & ">")
        If startAt < 0 Then Return String.Empty
        startAt += tag.Length + 2
        Dim endAt As Integer = xml.IndexOf("</" & tag & ">", startAt)
        Return If(endAt < 0, String.Empty, xml.Substring(startAt, endAt - startAt))
    End Function

    Private Function Run(env As Object, sql As String, ParamArray values() As Object) As ADODB.Recordset
        Dim cn As New ADODB.Connection
        cn.Open(CStr(env.ConnectionString))
        Dim cmd As New ADODB.Command With {.ActiveConnection = cn, .CommandText = sql}
        For Each value In values
            cmd.Parameters.Append(cmd.CreateParameter(Value:=value))
        Next
        Return cmd.Execute()
    End Function

    Private Function Column(rs As ADODB.Recordset, name As String) As String
        Return If(IsDBNull(rs.Fields(name).Value), String.Empty, RTrim(CStr(rs.Fields(name).Value)))
    End Function

    ''' <summary>A dialog with an OK and a Cancel button under the given controls.</summary>
    Private Function Dialog(caption As String, ParamArray controls() As Control) As Form
        Dim frm As New Form With {.Text = caption, .Size = New Drawing.Size(420, 320), .StartPosition = FormStartPosition.CenterScreen}
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        buttons.Controls.AddRange(New Control() {cancel, ok})
        For i As Integer = controls.Length - 1 To 0 Step -1
            frm.Controls.Add(controls(i))
        Next
        frm.Controls.Add(buttons)
        frm.AcceptButton = ok
        frm.CancelButton = cancel
        Return frm
    End Function

    Friend Sub Launch(xml As String, env As Object)
        Dim args As New List(Of String)
        For i As Integer = 1 To CInt(Val(Arg(xml, "NO_ARGS")))
            args.Add(Arg(xml, "ARG_" & i))
        Next
        Select Case UCase(Arg(xml, "FORM_NAME"))
            Case "FRMMADM010"
                NoteScreen(env, args)
            Case "FRMEADM012"
                LockScreen(env)
            Case "FRMMADM001"
                QueryOptionsScreen(env, args)
            Case Else
                PlainScreen(Arg(xml, "FORM_NAME"), args)
        End Select
    End Sub

    ''' <summary>frmMADM010: edits the note ARG_2 (ADMNOTE SEQ_ID, as gfncNotes numbers it): title and text; mode D deletes it.</summary>
    Private Sub NoteScreen(env As Object, args As List(Of String))
        Dim noteId As String = If(args.Count > 1, args(1), String.Empty)
        Dim rs As ADODB.Recordset = Run(env, "select TITLE_TEXT, NOTE_TEXT from ADMNOTE where SEQ_ID = ?", noteId)
        Dim exists As Boolean = Not rs.EOF
        Dim title As New TextBox With {.Dock = DockStyle.Top, .Text = If(exists, Column(rs, "TITLE_TEXT"), String.Empty)}
        Dim text As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .Text = If(exists, Column(rs, "NOTE_TEXT"), String.Empty)}
        Dim mode As String = If(args.Count > 0, UCase(args(0)), "A")
        Using frm As Form = Dialog("Notes", title, text)
            If frm.ShowDialog() <> DialogResult.OK Then Exit Sub
        End Using
        If mode = "D" Then
            Run(env, "delete from ADMNOTE where SEQ_ID = ?", noteId)
        ElseIf exists Then
            Run(env, "update ADMNOTE set TITLE_TEXT = ?, NOTE_TEXT = ? where SEQ_ID = ?", title.Text, text.Text, noteId)
        Else
            Run(env, "insert into ADMNOTE (SEQ_ID, NOTE_ID, TITLE_TEXT, NOTE_TEXT) values (?, ?, ?, ?)", noteId, noteId, title.Text, text.Text)
        End If
    End Sub

    ''' <summary>frmEADM012: lists the record locks; the selected ones are released on OK.</summary>
    Private Sub LockScreen(env As Object)
        Dim list As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .CheckBoxes = True, .FullRowSelect = True}
        list.Columns.Add("Lock", 140) : list.Columns.Add("Key", 140) : list.Columns.Add("User", 100)
        Dim rs As ADODB.Recordset = Run(env, "select LOCK_ID, KEY_ID, USER_ID from ADMLOCK order by LOCK_ID")
        Do While Not rs.EOF
            list.Items.Add(New ListViewItem({Column(rs, "LOCK_ID"), Column(rs, "KEY_ID"), Column(rs, "USER_ID")}))
            rs.MoveNext()
        Loop
        Using frm As Form = Dialog("Record Locks: tick the locks to release", list)
            If frm.ShowDialog() <> DialogResult.OK Then Exit Sub
        End Using
        For Each item As ListViewItem In list.CheckedItems
            Run(env, "delete from ADMLOCK where LOCK_ID = ? and KEY_ID = ?", item.Text, item.SubItems(1).Text)
        Next
    End Sub

    ''' <summary>A list of the user's saved queries (ADMGRIDH), code and description.</summary>
    Private Function QueryList(env As Object) As ListBox
        Dim list As New ListBox With {.Dock = DockStyle.Fill}
        Dim rs As ADODB.Recordset = Run(env, "select CODE_ID, DESCRIPTION from ADMGRIDH where USER_ID = ? or ACCESS_BY_ALL = 'Y' order by DESCRIPTION", CStr(env.UserCode))
        Do While Not rs.EOF
            list.Items.Add(Column(rs, "CODE_ID") & " - " & Column(rs, "DESCRIPTION"))
            rs.MoveNext()
        Loop
        Return list
    End Function

    Private Function QueryCode(list As ListBox) As String
        If list.SelectedItem Is Nothing Then Return String.Empty
        Return CStr(list.SelectedItem).Split(New String() {" - "}, StringSplitOptions.None)(0)
    End Function

    ''' <summary>
    ''' frmMADM001: the chosen query becomes the user's RETURN_ARG parameter (VAR), which the
    ''' desktop reads back to show that query.
    ''' </summary>
    Private Sub QueryOptionsScreen(env As Object, args As List(Of String))
        Dim list As ListBox = QueryList(env)
        Dim current As String = If(args.Count > 0, Arg(args(0), "CODE_ID"), String.Empty)
        For i As Integer = 0 To list.Items.Count - 1
            If CStr(list.Items(i)).StartsWith(current & " - ") Then list.SelectedIndex = i
        Next
        Using frm As Form = Dialog("Query Options", list)
            If frm.ShowDialog() <> DialogResult.OK OrElse QueryCode(list) = String.Empty Then Exit Sub
        End Using
        Dim keys() As Object = {CStr(env.CompanyCode), CStr(env.UserCode)}
        Dim rs As ADODB.Recordset = Run(env, "select PARAM_ID from ADMCNTRL where CONTROL_TYPE = 'P' and VARIATION_ID = ? and LANGUAGE_ID = ? and MODULE_ID = 'VAR' and PARAM_ID = 'RETURN_ARG'", keys)
        If rs.EOF Then
            Run(env, "insert into ADMCNTRL (CONTROL_TYPE, VARIATION_ID, LANGUAGE_ID, MODULE_ID, PARAM_ID, PARAM_LABEL, LOCAL_VALUE, PARAM_DEFAULT, PARAM_VALUE, PARAM_TYPE) values ('P', ?, ?, 'VAR', 'RETURN_ARG', 'RETURN_ARG', 0, '', ?, 'S')", keys(0), keys(1), QueryCode(list))
        Else
            Run(env, "update ADMCNTRL set PARAM_VALUE = ? where CONTROL_TYPE = 'P' and VARIATION_ID = ? and LANGUAGE_ID = ? and MODULE_ID = 'VAR' and PARAM_ID = 'RETURN_ARG'", QueryCode(list), keys(0), keys(1))
        End If
    End Sub

    ''' <summary>
    ''' frmMADM017: the employee query and the check query of an exceptions run, handed back in
    ''' the arguments as EMP_QUERY, CHECK_QUERY and DISPLAY_CHECK_QUERY (Y when the check query's
    ''' columns are to be shown).
    ''' </summary>
    Friend Sub ExceptionsScreen(env As Object, ByRef xml As String)
        Dim employees As ListBox = QueryList(env)
        Dim checks As ListBox = QueryList(env)
        employees.Dock = DockStyle.Left : employees.Width = 200
        Dim display As New CheckBox With {.Text = "Show the check query's columns", .Dock = DockStyle.Bottom}
        Using frm As Form = Dialog("Exceptions: employee query (left), check query (right)", checks, employees, display)
            If frm.ShowDialog() <> DialogResult.OK Then Exit Sub
        End Using
        xml &= "<EMP_QUERY>" & QueryCode(employees) & "</EMP_QUERY><CHECK_QUERY>" & QueryCode(checks) & "</CHECK_QUERY>" &
               "<DISPLAY_CHECK_QUERY>" & If(display.Checked, "Y", "N") & "</DISPLAY_CHECK_QUERY>"
    End Sub

    ''' <summary>Any other screen: a window naming the screen and listing its arguments.</summary>
    Friend Sub PlainScreen(formName As String, args As IEnumerable(Of String))
        Dim list As New ListBox With {.Dock = DockStyle.Fill}
        For Each value In args
            list.Items.Add(value)
        Next
        Using frm As Form = Dialog(formName, list)
            frm.ShowDialog()
        End Using
    End Sub

End Module

''' <summary>A screen handed out by FormLauncher.fncGetForm, opened through GetArguments.</summary>
Public Class Screen
    Private ReadOnly mName As String
    Private ReadOnly mEnvironment As Object

    Friend Sub New(formName As String, environment As Object)
        mName = formName
        mEnvironment = environment
    End Sub

    Public Sub GetArguments(ByRef xml As String)
        If UCase(mName) = "FRMMADM017" Then
            ExceptionsScreen(mEnvironment, xml)
        Else
            PlainScreen(mName, {xml})
        End If
    End Sub

    Public Sub GetArguments(ParamArray args() As String)
        PlainScreen(mName, args)
    End Sub
End Class
