' Stand-in for the VB6 screen libraries GP<module>FO (GPADMFO, GPPNLFO, GPPAYFO; this file is shared
' by their stand-in projects): opens a screen by name with its XML arguments (FORM_NAME, ARG_n,
' NO_ARGS). The screens the desktop itself drives work on the database through the environment's
' connection: notes (frmMADM010), record locks (frmEADM012), the query chosen for the desktop
' (frmMADM001), the two queries of an exceptions run (frmMADM017), the employee and candidate
' chosen (frmEADM005, frmMPNL126), and Recruitment's stage change (frmMPNL312) and appointment
' (frmMPNL303) through its candidate class, and an accident's costs, actions and witnesses
' (frmMPNL402, frmMPNL403, frmMPNL413); any other screen opens as a plain window that shows what
' it was opened with.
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
            Case "FRMEADM005"
                SelectScreen(env, "Select an employee", "select EMP_ID, KNOWNAS from PNLEMPMST where VARIATION_ID = ? order by EMP_ID", "EMP_ID")
            Case "FRMMPNL126"
                SelectScreen(env, "Select a candidate", "select SEQ_ID, CONCAT_WS(' ', VACANCY_ID, CAN_FORENAME, CAN_SURNAME) from PNLCAND where VARIATION_ID = ? order by SEQ_ID", "CAND_ID")
            Case "FRMMPNL312"
                StageChangeScreen(env, args)
            Case "FRMMPNL303"
                AppointmentScreen(env, args)
            Case "FRMMPNL402"
                AccidentDetailScreen(env, args, "Accident Cost", "PNLEMPACT", "SUMMARY_DESC", "COST_AMT")
            Case "FRMMPNL403"
                AccidentDetailScreen(env, args, "Accident Action", "PNLEMPAAT", "SUMMARY_DESC", "TARGET_DATE")
            Case "FRMMPNL413"
                AccidentDetailScreen(env, args, "Accident Witness", "PNLEMPACW", "WHO_ID", "NAME")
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
        SetUserVar(env, "RETURN_ARG", QueryCode(list))
    End Sub

    ''' <summary>Sets the user's VAR parameter (ADMCNTRL), which the caller reads back on return.</summary>
    Private Sub SetUserVar(env As Object, paramId As String, value As String)
        Dim keys() As Object = {CStr(env.CompanyCode), CStr(env.UserCode), paramId}
        Dim rs As ADODB.Recordset = Run(env, "select PARAM_ID from ADMCNTRL where CONTROL_TYPE = 'P' and VARIATION_ID = ? and LANGUAGE_ID = ? and MODULE_ID = 'VAR' and PARAM_ID = ?", keys)
        If rs.EOF Then
            Run(env, "insert into ADMCNTRL (CONTROL_TYPE, VARIATION_ID, LANGUAGE_ID, MODULE_ID, PARAM_ID, PARAM_LABEL, LOCAL_VALUE, PARAM_DEFAULT, PARAM_VALUE, PARAM_TYPE) values ('P', ?, ?, 'VAR', ?, ?, 0, '', ?, 'S')", keys(0), keys(1), paramId, paramId, value)
        Else
            Run(env, "update ADMCNTRL set PARAM_VALUE = ? where CONTROL_TYPE = 'P' and VARIATION_ID = ? and LANGUAGE_ID = ? and MODULE_ID = 'VAR' and PARAM_ID = ?", value, keys(0), keys(1), paramId)
        End If
    End Sub

    ''' <summary>
    ''' frmEADM005 and frmMPNL126: the employee or candidate chosen (code, then name, as the query
    ''' gives them) becomes the user's VAR parameter EMP_ID or CAND_ID.
    ''' </summary>
    Private Sub SelectScreen(env As Object, caption As String, sql As String, paramId As String)
        Dim list As New ListBox With {.Dock = DockStyle.Fill}
        Dim rs As ADODB.Recordset = Run(env, sql, CStr(env.CompanyCode))
        Do While Not rs.EOF
            list.Items.Add(RTrim(CStr(rs.Fields(0).Value)) & " - " & RTrim(CStr(rs.Fields(1).Value)))
            rs.MoveNext()
        Loop
        Using frm As Form = Dialog(caption, list)
            If frm.ShowDialog() <> DialogResult.OK OrElse QueryCode(list) = String.Empty Then Exit Sub
        End Using
        SetUserVar(env, paramId, QueryCode(list))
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
        Using frm As Form = Dialog("Exceptions: employee query (left), check query (right)", display, employees, checks)
            If frm.ShowDialog() <> DialogResult.OK Then Exit Sub
        End Using
        xml &= "<EMP_QUERY>" & QueryCode(employees) & "</EMP_QUERY><CHECK_QUERY>" & QueryCode(checks) & "</CHECK_QUERY>" &
               "<DISPLAY_CHECK_QUERY>" & If(display.Checked, "Y", "N") & "</DISPLAY_CHECK_QUERY>"
    End Sub

    ''' <summary>Recruitment's candidate class (QuaneLia, ProgId GPPNLUO.Candidate), opened on the environment.</summary>
    Private Function Candidate(env As Object) As Object
        Dim cand As Object = CreateObject("GPPNLUO.Candidate")
        cand.OpenObject(env)
        Return cand
    End Function

    ''' <summary>
    ''' frmMPNL312: moves the candidates that ARG_1 names (VACANCY_ID with CAND_ID, or CHANGE STAGE
    ''' with STAGE_ID) to the vacancy stage chosen, through the candidate class's StageChange.
    ''' </summary>
    Private Sub StageChangeScreen(env As Object, args As List(Of String))
        Dim list As New ListBox With {.Dock = DockStyle.Fill}
        Dim rs As ADODB.Recordset = Run(env, "select STAGE_ID from PNLVACST where VARIATION_ID = ? and VACANCY_ID = ? order by SEQ_ID", CStr(env.CompanyCode), Arg(args(0), "VACANCY_ID"))
        Do While Not rs.EOF
            list.Items.Add(Column(rs, "STAGE_ID"))
            rs.MoveNext()
        Loop
        Using frm As Form = Dialog("Stage Change: " & Arg(args(0), "SUMMARY"), list)
            If frm.ShowDialog() <> DialogResult.OK OrElse list.SelectedItem Is Nothing Then Exit Sub
        End Using
        Candidate(env).StageChange(args(0) & "<NEW_STAGE_ID>" & CStr(list.SelectedItem) & "</NEW_STAGE_ID>")
    End Sub

    ''' <summary>frmMPNL303 ("RECRUITMENT", vacancy, candidate): appoints the candidate as the employee id entered.</summary>
    Private Sub AppointmentScreen(env As Object, args As List(Of String))
        Dim empId As New TextBox With {.Dock = DockStyle.Top}
        Using frm As Form = Dialog("Appointment: new employee id", empId)
            If frm.ShowDialog() <> DialogResult.OK OrElse empId.Text = String.Empty Then Exit Sub
        End Using
        Candidate(env).Appoint("<VACANCY_ID>" & args(1) & "</VACANCY_ID><SEQ_ID>" & args(2) & "</SEQ_ID><EMP_ID>" & empId.Text & "</EMP_ID>")
    End Sub

    ''' <summary>
    ''' frmMPNL402, frmMPNL403 and frmMPNL413 (mode, SEQ_ID, ACC_SEQ_ID as the accident form passes
    ''' them): an accident's cost, action or witness, with the fields its grid on the accident form
    ''' shows. I adds one to the accident, numbered after the table's last; A amends it, D deletes
    ''' it, E only shows it.
    ''' </summary>
    Private Sub AccidentDetailScreen(env As Object, args As List(Of String), caption As String, table As String, ParamArray fields() As String)
        Dim mode As String = UCase(args(0))
        Dim keys() As Object = {CStr(env.CompanyCode), args(1)}
        Dim rs As ADODB.Recordset = Run(env, "select " & String.Join(", ", fields) & " from " & table & " where VARIATION_ID = ? and SEQ_ID = ?", keys)
        Dim boxes As New List(Of Control)
        For Each field As String In fields
            Dim value As Object = If(rs.EOF, String.Empty, rs.Fields(field).Value)
            boxes.Add(New Label With {.Text = field, .Dock = DockStyle.Top})
            boxes.Add(New TextBox With {.Name = field, .Dock = DockStyle.Top, .ReadOnly = mode = "E",
                                        .Text = If(rs.EOF, String.Empty, If(TypeOf value Is Date, CDate(value).ToShortDateString(), Column(rs, field)))})
        Next
        Using frm As Form = Dialog(caption, boxes.ToArray())
            If frm.ShowDialog() <> DialogResult.OK OrElse mode = "E" Then Exit Sub
        End Using
        ' Dates are entered as the user's culture writes them.
        Dim values As List(Of Object) = boxes.OfType(Of TextBox).Select(Function(box) If(box.Text = String.Empty, DBNull.Value, If(box.Name.EndsWith("_DATE"), CObj(CDate(box.Text)), box.Text))).ToList()
        If mode = "D" Then
            Run(env, "delete from " & table & " where VARIATION_ID = ? and SEQ_ID = ?", keys)
        ElseIf mode = "A" Then
            Run(env, "update " & table & " set " & String.Join(" = ?, ", fields) & " = ? where VARIATION_ID = ? and SEQ_ID = ?", values.Concat(keys).ToArray())
        Else
            Run(env, "insert into " & table & " (VARIATION_ID, SEQ_ID, ACC_SEQ_ID, " & String.Join(", ", fields) & ") select ?, coalesce(max(SEQ_ID), 0) + 1, ?" & String.Concat(fields.Select(Function(f) ", ?")) & " from " & table & " where VARIATION_ID = ?",
                {keys(0), args(2)}.Concat(values).Concat({keys(0)}).ToArray())
        End If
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
