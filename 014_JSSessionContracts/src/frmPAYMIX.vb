Imports GarraRia

Public Class frmPAYMIX
    ''' <summary>
    ''' Entity name passed to gsubPaintForm when the form is painted.
    ''' </summary>
    Private Const mstrEntity As String = "PAYMIX"
    Private mstrMode As String
    Private mstrCODE_ID As String
    ''' <summary>
    ''' Holds "Y" once painting has run, so a second Load does not paint again.
    ''' </summary>
    Private mstrFormPainted As String
    Private mbolOverrideCancel As Boolean

    ''' <summary>
    ''' Recordset shared by Load, cmdOK_Click, NewRecord and AmendRecord; AmendRecord writes
    ''' whichever row it currently holds.
    ''' </summary>
    Private mrsPrimary As ADODB.Recordset

    ''' <summary>
    ''' Stores the mode, and the code only when the mode is not I, then blocks in ShowDialog until
    ''' the form closes.
    ''' </summary>
    Public Sub GetArguments(ByVal strMode As String, Optional ByVal strCODE_ID As String = "")

        mstrMode = strMode

        If mstrMode <> "I" Then
            mstrCODE_ID = strCODE_ID
        End If

        ' Display the form
        '
        Call Me.ShowDialog()

    End Sub

    Private Sub frmPAYMIX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sSQL As String = ""

        If mstrMode <> "A" And mstrMode <> "D" And mstrMode <> "I" Then
            mstrMode = "E"
        End If

        ' In mode D the OK button shows the delete caption, and the record is still loaded below
        ' so it can be deleted.
        If mstrMode = "D" Then
            Me.cmdOK.Text = BUTTON_CAPTION(HRGlobalVariables.ButtonType.Delete)
        End If

        If mstrFormPainted <> "Y" Then
            'if form not painted...

            mstrFormPainted = "Y"

            'paint the form
            '
            Call gsubPaintForm(Me, mstrMode, mstrEntity)

        End If

        ' Set the caption to reflect what the displayed record means
        '
        Me.Text = Trim$(Me.lblCOURSE_ID.Text) & " / " & Trim$(Me.lblSUBJECT_ID.Text) & " Mix"

        ' Close is always available whatever the mode.
        Me.cmdClose.Enabled = True

        If mstrMode = "D" Then
            Me.cmdOK.Enabled = True
            Me.cmdClose.Enabled = True
        End If

        If mstrMode <> "I" Then
            'Set form textboxes to table values
            '
            sSQL = "SELECT * FROM PAYMIX WHERE VARIATION_ID = '" & VARIATION_ID() & "' AND CODE_ID = '" & Replace(mstrCODE_ID, "'", "''") & "'"
            ' The code has its single quotes doubled so it stays inside the quoted SQL literal.
            mrsPrimary = rsDataMnt(sSQL, "")

            ' If no row matches, error 001 is shown and the form closes during Load.
            If mrsPrimary.RecordCount > 0 Then
                Me.txtDESCRIPTION.Text = gfncGetValue(mrsPrimary.Fields("DESCRIPTION"), "S")
                Me.txtCOURSE_ID.Text = gfncGetValue(mrsPrimary.Fields("COURSE_ID"), "S")
                Me.txtSUBJECT_ID.Text = gfncGetValue(mrsPrimary.Fields("SUBJECT_ID"), "S")
                Me.txtPAYROLL_ID.Text = gfncGetValue(mrsPrimary.Fields("PAYROLL_ID"), "S")
                Me.txtGEN_CODE.Text = gfncGetValue(mrsPrimary.Fields("GEN_CODE"), "S")
                Me.txtYEAR_ID.Text = gfncGetValue(mrsPrimary.Fields("YEAR_ID"), "S")

                If Me.txtGEN_CODE.Text = "" Then
                    Me.txtGLDescription.Text = ""
                Else
                    Me.txtGLDescription.Text = gfncGetGLDesc(Me.txtGEN_CODE.Text, "")
                End If

                ' Course and subject form the pairing that must be unique, and that check runs
                ' only for new rows, so they are locked when amending.
                If mstrMode = "A" Then
                    Me.txtCOURSE_ID.Enabled = False
                    Me.txtSUBJECT_ID.Enabled = False
                End If
            Else
                'record not on file...
                gsubError("001", True)
                Me.Close()
            End If
        Else
            'set parameter defaults
            sSQL = "SELECT PARAM_VALUE FROM ADMCNTRL WHERE CONTROL_TYPE = 'P' AND VARIATION_ID = '" & VARIATION_ID() & "' AND LANGUAGE_ID = 'UK' AND MODULE_ID = 'PAY' AND PARAM_ID = 'CONTYEAR'"
            ' New rows start with the CONTYEAR parameter as their year.
            Me.txtYEAR_ID.Text = gfncGetDataItemFromSQL(sSQL, "", "S")
        End If

        If mstrMode = "E" Then
            Me.cmdOK.Visible = False
        End If

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Delete removes the row loaded in Load; the code then reaches the A/D branch below and
        ' the form closes.
        If mstrMode = "D" Then
            mrsPrimary.Delete(ADODB.AffectEnum.adAffectCurrent)
        Else
            If ValidRecord() = False Then
                Exit Sub
            End If
        End If

        ' After an add the fields are cleared and message 003 is shown, and the form stays open;
        ' only modes A and D close.
        If mstrMode = "I" Then
            Call NewRecord()
            Call ClearRecord()

            gsubMessage("003", "Drarovik HR", MsgBoxStyle.OkOnly)
        End If

        If mstrMode = "A" Or mstrMode = "D" Then

            If mstrMode = "A" Then
                Call AmendRecord()
            End If

            mbolOverrideCancel = True

            Me.Close()
        End If

    End Sub

    Private Sub NewRecord()

        Dim sSQL As String

        ' The 1 = 0 condition returns no rows but gives a recordset with the PAYMIX columns, which
        ' AddNew needs.
        sSQL = "SELECT * FROM PAYMIX WHERE 1 = 0"
        mrsPrimary = rsDataMnt(sSQL, "")

        With mrsPrimary
            .AddNew()

            Call gsubSetValue(mrsPrimary.Fields("VARIATION_ID"), VARIATION_ID(), "")
            Call gsubSetValue(mrsPrimary.Fields("CODE_ID"), NEXT_ID(), "")
            Call gsubSetValue(mrsPrimary.Fields("U_VERSION"), "!", "")

            ' AmendRecord copies the form fields and calls Update, which commits the new row, so
            ' no separate Update is needed here.
            Call AmendRecord()

        End With
    End Sub

    Private Sub AmendRecord()

        Call gsubSetValue(mrsPrimary.Fields("COURSE_ID"), Me.txtCOURSE_ID.Text, "")
        Call gsubSetValue(mrsPrimary.Fields("SUBJECT_ID"), Me.txtSUBJECT_ID.Text, "")
        Call gsubSetValue(mrsPrimary.Fields("DESCRIPTION"), Me.txtDESCRIPTION.Text, "")
        Call gsubSetValue(mrsPrimary.Fields("PAYROLL_ID"), Me.txtPAYROLL_ID.Text, "")
        Call gsubSetValue(mrsPrimary.Fields("GEN_CODE"), Me.txtGEN_CODE.Text, "")
        Call gsubSetValue(mrsPrimary.Fields("YEAR_ID"), Me.txtYEAR_ID.Text, "")

        ' Commits the current row, which is either the one loaded in Load (mode A) or the one just
        ' added by NewRecord.
        mrsPrimary.Update()

    End Sub

    ''' <summary>
    ''' Builds the next CODE_ID as the highest code for this variation plus one, padded to 10
    ''' digits, e.g. "0000000041" becomes 41, then 42, then "0000000042"; with no rows it gives
    ''' "0000000001".
    ''' </summary>
    Private Function NEXT_ID() As String

        Dim iNext_ID As Long
        Dim sID_out As String
        Dim sSQL As String

        sSQL = "SELECT CODE_ID FROM PAYMIX WHERE VARIATION_ID = '" & VARIATION_ID() & "' ORDER BY CODE_ID DESC"
        sID_out = gfncGetDataItemFromSQL(sSQL, "", "")

        If sID_out = "" Then
            iNext_ID = 0
        Else
            iNext_ID = CLng(sID_out)
        End If

        iNext_ID = iNext_ID + 1
        sID_out = iNext_ID.ToString

        ' The padding keeps text order equal to numeric order, which the descending ORDER BY above
        ' relies on to find the highest code.
        Do While sID_out.Length < 10
            sID_out = "0" & sID_out
        Loop

        NEXT_ID = sID_out

    End Function

    Private Function ValidRecord() As Boolean
        Dim strMsg As String

        ' Trimming first means a description made only of spaces fails the empty check.
        Me.txtDESCRIPTION.Text = Trim$(Me.txtDESCRIPTION.Text)

        If Me.txtCOURSE_ID.Text = "" Then
            strMsg = "No course has been entered"
            gsubError(strMsg, True)
            Me.txtCOURSE_ID.Focus()
            Return False

        ElseIf Me.txtSUBJECT_ID.Text = "" Then
            strMsg = "No subject has been entered"
            gsubError(strMsg, True)
            Me.txtSUBJECT_ID.Focus()
            Return False

        ElseIf Me.txtDESCRIPTION.Text = "" Then
            strMsg = "No description has been entered"
            gsubError(strMsg, True)
            Me.txtDESCRIPTION.Focus()
            Return False

        ElseIf mstrMode = "I" And fncRecordExists(Me.txtCOURSE_ID.Text, Me.txtSUBJECT_ID.Text) = True Then
            'cannot have the same course mix more than once
            '
            strMsg = "002"
            gsubError(strMsg, True)
            Me.txtCOURSE_ID.Focus()
            Return False
        End If

        Return True

    End Function

    Private Function fncRecordExists(ByVal strCOURSE_ID As String, ByVal strSUBJECT_ID As String) As Boolean

        ' Both ids have their quotes doubled before going into the query, and a result of "Y" from
        ' strDataExists counts as a match.
        If strDataExists("SELECT * FROM PAYMIX WHERE VARIATION_ID = '" & VARIATION_ID() & "' AND COURSE_ID = '" & Replace(strCOURSE_ID, "'", "''") & "' AND SUBJECT_ID = '" & Replace(strSUBJECT_ID, "'", "''") & "'", "") = "Y" Then
            fncRecordExists = True
        Else
            fncRecordExists = False
        End If
    End Function

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Resets the form for the next entry after an add; the year goes back to the CONTYEAR
    ''' parameter, as Load sets it for new rows.
    ''' </summary>
    Private Sub ClearRecord()
        mstrCODE_ID = ""
        Me.txtDESCRIPTION.Text = ""
        Me.txtCOURSE_ID.Text = ""
        Me.txtSUBJECT_ID.Text = ""
        Me.txtPAYROLL_ID.Text = ""
        Me.txtGEN_CODE.Text = ""
        Me.txtGLDescription.Text = ""
        Me.txtYEAR_ID.Text = gGetParameter("UK", "PAY", "CONTYEAR", "", "")

        'Move focus to first field
        '
        Me.txtCOURSE_ID.Focus()
    End Sub

    ''' <summary>
    ''' A CancelEventArgs is built so the validating handler can be called directly, which formats
    ''' the browsed code and looks up its description just as for typed input.
    ''' </summary>
    Private Sub cmdGenBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGenBrowse.Click

        Dim eventArgs As System.ComponentModel.CancelEventArgs
        eventArgs = New System.ComponentModel.CancelEventArgs()


        Me.txtGEN_CODE.Text = gfncGLBrowser(Me.txtGEN_CODE.Text)
        Call txtGEN_CODE_Validating(sender, eventArgs)

    End Sub

    ''' <summary>
    ''' An empty code clears the description; otherwise the code is formatted first and its
    ''' description is looked up from the formatted value.
    ''' </summary>
    Private Sub txtGEN_CODE_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtGEN_CODE.Validating

        If Me.txtGEN_CODE.Text = "" Then
            Me.txtGLDescription.Text = ""
            Exit Sub
        End If

        Me.txtGEN_CODE.Text = gfncFormatGLCode(Me.txtGEN_CODE.Text)
        Me.txtGLDescription.Text = gfncGetGLDesc(Me.txtGEN_CODE.Text, "")

    End Sub

    Private Sub LabelClickHandler_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCOURSE_ID.Click, lblSUBJECT_ID.Click, lblPAYROLL_ID.Click, lblGEN_CODE.Click, lblDESCRIPTION.Click, lblYEAR_ID.Click
        'this handler displays helpful prompts for the selected labelled field in the help status bar
        '
        Call gsubHelp(Me, sender)

    End Sub

    Private Sub GotFocusHandler_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDESCRIPTION.GotFocus, txtGEN_CODE.GotFocus, txtYEAR_ID.GotFocus
        'this handler provides a highlight facility throughout this screen
        '
        Call gsubHighLight()

    End Sub

    Private Sub LeaveHandler_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCOURSE_ID.Leave, txtSUBJECT_ID.Leave
        'this handler provides a default description
        '
        If Me.txtCOURSE_ID.Text <> "" AndAlso Me.txtSUBJECT_ID.Text <> "" AndAlso Me.txtDESCRIPTION.Text = "" Then
            Dim strCourse As String = CStr(gfncGetDataItem("PAYCOURSE", Me.txtCOURSE_ID.Text, "DESCRIPTION", ""))
            Dim strSubject As String = CStr(gfncGetDataItem("PAYSUBJECT", Me.txtSUBJECT_ID.Text, "DESCRIPTION", ""))
            Me.txtDESCRIPTION.Text = strCourse & " - " & strSubject
        End If
    End Sub

    Private Sub txtYEAR_ID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYEAR_ID.KeyPress
        Dim strkeypress As String = CStr(e.KeyChar)

        ' Backspace (code 8) is always let through; digits and the characters - / \ are kept, and
        ' for any other key Handled is set so the text box ignores it.
        If Asc(strkeypress) <> 8 Then
            If Not IsNumeric(strkeypress) AndAlso Not "-/\".Contains(strkeypress) Then
                strkeypress = ""
            End If

            e.KeyChar = CChar(strkeypress)

            If strkeypress = "" Then
                e.Handled = True
            End If
        End If

    End Sub
End Class
