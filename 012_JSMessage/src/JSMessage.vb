' Shows a modal message box whose icon, buttons and three texts (title, heading, content) depend
' on a code chosen by the caller. The constructor turns the code into its member name and looks
' that name up in four name lists in turn: error, alert, info and question. The matching Launch
' function sets up the form, and then the constructor shows it modally. Each Launch function wires
' its buttons to the close handlers, which set DialogResult, so the caller can read the user's
' choice once New returns. Ctrl+F9 or a click on the icon opens furtherInfo with the exception
' that was passed in.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.IO

Public Class jsMessage
    ''' <summary>
    ''' Holds the optional exception passed to the constructor, not a code. It is handed to
    ''' furtherInfo and may be Nothing.
    ''' </summary>
    Public errorCode As Exception
    ''' <summary>
    ''' Stored for callers to read later; nothing in this class reads it.
    ''' </summary>
    Public sendingObject As Object
    ''' <summary>
    ''' ShowDialog runs inside the constructor, so New does not return until the user has closed the
    ''' form. The caller then reads DialogResult from the new instance. For example, a code named
    ''' GeneralError with content "Disk full" shows the title "Error", the default heading and the
    ''' content "Disk full".
    ''' </summary>
    Public Sub New(errCode As ErrorCode.ErrorCodes, Optional content As String = "", Optional heading As String = "", Optional title As String = "", Optional sender As Object = Nothing, Optional e As Exception = Nothing)
        ' This call is required by the designer.

        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call. 
        errorCode = e
        sendingObject = sender
        ' Dispatch works by member name, not by numeric value. The name must also exist in one of
        ' the four lists. The lists are checked in this order, and the first one that defines the
        ' name wins.
        If [Enum].IsDefined(GetType(ErrorCode.ErrorList), errCode.ToString) = True Then
            LaunchError(Me, errCode.ToString, content, heading, title)
        ElseIf [Enum].IsDefined(GetType(ErrorCode.AlertList), errCode.ToString) = True Then
            LaunchAlert(Me, errCode.ToString, content, heading, title)
        ElseIf [Enum].IsDefined(GetType(ErrorCode.InfoList), errCode.ToString) = True Then
            LaunchInfo(Me, errCode.ToString, content, heading, title)
        ElseIf [Enum].IsDefined(GetType(ErrorCode.QuestionList), errCode.ToString) = True Then
            LaunchQuestion(Me, errCode.ToString, content, heading, title)
        Else
            ' When the name is in none of the lists, the form is never shown, so its DialogResult
            ' stays at its default.
            MsgBox("There was an issue calling jsMessage")
            Exit Sub
        End If

        ' The value returned here is discarded. The handlers set Me.DialogResult, and that is what
        ' the caller reads.
        Me.ShowDialog()

    End Sub

#Region "error messages"
    ''' <summary>
    ''' Fills the passed form in place and returns that same form; the constructor ignores the
    ''' return value. Only the first button is shown, so Enter and that button both close the form
    ''' with OK. An empty title, head or content falls back to that case's default text.
    ''' </summary>
    Public Function LaunchError(ByRef dialog As jsMessage, errCode As String, content As String, head As String, title As String) As jsMessage
        dialog.imgIcon.Image = System.Drawing.SystemIcons.Error.ToBitmap
        dialog.AcceptButton = dialog.btnControl1
        dialog.btnControl1.Text = "Ok"
        dialog.btnControl1.Visible = True
        dialog.btnControl2.Visible = False
        dialog.btnControl3.Visible = False

        ' The handler is attached to this instance's button. This matches dialog only because the
        ' constructor passes Me. Calling the function twice on one form would attach the handler
        ' twice.
        AddHandler btnControl1.Click, AddressOf closeFormOK_Click

        ' A name that matches no Case leaves the three texts as they were. The icon and buttons
        ' are still set.
        Select Case errCode
            Case "FileNotFound"
                If title <> "" Then
                    dialog.Text = title
                Else
                    dialog.Text = "Error - File not Found"
                End If
                If head <> "" Then
                    dialog.lblHeading.Text = head
                Else
                    dialog.lblHeading.Text = "The File you have entered can not be found"
                End If
                If content <> "" Then
                    dialog.lblContent.Text = content
                Else
                    dialog.lblContent.Text = "The file you have entered can not be found or is not accessible.  Please check the file exists and check if you have the correct access privileges to access this file."
                End If
            Case "PathNotFound"
                If title <> "" Then
                    dialog.Text = title
                Else
                    dialog.Text = "Error - Directory path (folder) not Found"
                End If
                If head <> "" Then
                    dialog.lblHeading.Text = head
                Else
                    dialog.lblHeading.Text = "The directory path (folder) you have entered can not be found"
                End If
                If content <> "" Then
                    dialog.lblContent.Text = content
                Else
                    dialog.lblContent.Text = "The directory path (folder) you have entered can not be found or is not accessible.  Please check the path exists and check if you have the correct access privileges to access this folder."
                End If
            Case "WrongFileType"
                If title <> "" Then
                    dialog.Text = title
                Else
                    dialog.Text = "Error - Wrong File Type Selected"
                End If
                If head <> "" Then
                    dialog.lblHeading.Text = head
                Else
                    dialog.lblHeading.Text = "You have selected the wrong type of file for this action."
                End If
                If content <> "" Then
                    dialog.lblContent.Text = content
                Else
                    dialog.lblContent.Text = "You have selected the wrong type of file for this action.  E.g. a .txt file where a .xml was expected.  Alternatively, the file may be corrupted or the contents inappropriately formatted and is not suitable for this action."
                End If
            Case "GeneralError"
                If title <> "" Then
                    dialog.Text = title
                Else
                    dialog.Text = "Error"
                End If
                If head <> "" Then
                    dialog.lblHeading.Text = head
                Else
                    dialog.lblHeading.Text = "Error - The following issue has arisen:"
                End If
                If content <> "" Then
                    dialog.lblContent.Text = content
                Else
                    dialog.lblContent.Text = "An error has arisen and requires your attention.  Please review your previous action and follow instructions carefully."
                End If
        End Select
        ' Called only after all three texts are assigned, so the labels see their final text.
        dialog.lblHeading.forceresize
        dialog.lblContent.forceresize
        Return dialog
    End Function

    ''' <summary>
    ''' Same steps as LaunchError but with the exclamation icon. Some of these cases still use
    ''' titles that begin with "Error -".
    ''' </summary>
    Public Function LaunchAlert(ByRef dialog As jsMessage, errCode As String, content As String, head As String, title As String) As jsMessage
        dialog.imgIcon.Image = System.Drawing.SystemIcons.Exclamation.ToBitmap
        dialog.AcceptButton = dialog.btnControl1
        dialog.btnControl1.Text = "Ok"
        dialog.btnControl1.Visible = True
        dialog.btnControl2.Visible = False
        dialog.btnControl3.Visible = False

        ' Only the first button is wired, so OK is the only result this layout can give.
        AddHandler btnControl1.Click, AddressOf closeFormOK_Click
        ' An explicit empty string counts the same as an omitted argument, so a caller cannot
        ' blank a text out. Empty always means "use the default".
        Select Case errCode
            Case "BlankMandatoryField"
                If title <> "" Then
                    dialog.Text = title
                Else
                    dialog.Text = "Mandatory Field Blank"
                End If
                If head <> "" Then
                    dialog.lblHeading.Text = head
                Else
                    dialog.lblHeading.Text = "You have not filled in a mandatory field."
                End If
                If content <> "" Then
                    dialog.lblContent.Text = content
                Else
                    dialog.lblContent.Text = "One or more of the mandatory fields has not been filled in for this submission.  Please review and try again."
                End If
            Case "GeneralAlert"
                If title <> "" Then
                    dialog.Text = title
                Else
                    dialog.Text = "Attention"
                End If
                If head <> "" Then
                    dialog.lblHeading.Text = head
                Else
                    dialog.lblHeading.Text = "Attention - The following issue has arisen:"
                End If
                If content <> "" Then
                    dialog.lblContent.Text = content
                Else
                    dialog.lblContent.Text = "An issue has arisen and requires your attention.  Please review your previous action and follow instructions carefully."
                End If
            Case "InvalidDataInput"
                If title <> "" Then
                    dialog.Text = title
                Else
                    dialog.Text = "Error - Invalid Input"
                End If
                If head <> "" Then
                    dialog.lblHeading.Text = head
                Else
                    dialog.lblHeading.Text = "The item you have entered is not valid"
                End If
                If content <> "" Then
                    dialog.lblContent.Text = content
                Else
                    dialog.lblContent.Text = "This is not a valid entry for this action.  Please review your submission and try again."
                End If
            Case "InvalidDataType"
                If title <> "" Then
                    dialog.Text = title
                Else
                    dialog.Text = "Error - Invalid Data Type"
                End If
                If head <> "" Then
                    dialog.lblHeading.Text = head
                Else
                    dialog.lblHeading.Text = "The data type you have entered is not valid"
                End If
                If content <> "" Then
                    dialog.lblContent.Text = content
                Else
                    dialog.lblContent.Text = "This control was expecting a different data type to the one found.  E.g. a decimal number was found where a whole number was expected.  Please review the data and try again."
                End If
            ' DateOutOfRange and DateInPast share the same default title and differ only in
            ' heading and content.
            Case "DateOutOfRange"
                If title <> "" Then
                    dialog.Text = title
                Else
                    dialog.Text = "Error - Invalid Date Selected"
                End If
                If head <> "" Then
                    dialog.lblHeading.Text = head
                Else
                    dialog.lblHeading.Text = "The date you have selected is outside of a designated range."
                End If
                If content <> "" Then
                    dialog.lblContent.Text = content
                Else
                    dialog.lblContent.Text = "The date you have entered is outside of an expected date range.  Please review your submission and try again."
                End If
            Case "DateInPast"
                If title <> "" Then
                    dialog.Text = title
                Else
                    dialog.Text = "Error - Invalid Date Selected"
                End If
                If head <> "" Then
                    dialog.lblHeading.Text = head
                Else
                    dialog.lblHeading.Text = "The date you have selected has already passed."
                End If
                If content <> "" Then
                    dialog.lblContent.Text = content
                Else
                    dialog.lblContent.Text = "The date you have entered has already passed and is invalid for this action.  Please review your submission and try again."
                End If
        End Select
        ' As in the other Launch functions, resizing comes after the case has set the texts.
        dialog.lblHeading.forceresize
        dialog.lblContent.forceresize
        Return dialog
    End Function

    'information alerts
    Public Function LaunchInfo(ByRef dialog As jsMessage, errCode As String, content As String, head As String, title As String) As jsMessage
        ' Information layout: one OK button with GeneralInfo as its only case. The other names in
        ' the info list get the icon and button but keep the existing texts.
        dialog.imgIcon.Image = System.Drawing.SystemIcons.Information.ToBitmap
        dialog.AcceptButton = dialog.btnControl1
        dialog.btnControl1.Text = "Ok"
        dialog.btnControl1.Visible = True
        dialog.btnControl2.Visible = False
        dialog.btnControl3.Visible = False

        AddHandler btnControl1.Click, AddressOf closeFormOK_Click

        Select Case errCode
            Case "GeneralInfo"
                If title <> "" Then
                    dialog.Text = title
                Else
                    dialog.Text = "Information"
                End If
                If head <> "" Then
                    dialog.lblHeading.Text = head
                Else
                    dialog.lblHeading.Text = "Attention - For your information:"
                End If
                If content <> "" Then
                    dialog.lblContent.Text = content
                Else
                    dialog.lblContent.Text = "This is some information to assist user."
                End If
        End Select
        dialog.lblHeading.forceresize
        dialog.lblContent.forceresize
        Return dialog
    End Function

    ''' <summary>
    ''' Two-button layout. The right-hand roles are reversed from the OK layouts: btnControl2 is Yes
    ''' and btnControl1 is No. The caller should therefore test for Yes or No rather than OK.
    ''' </summary>
    Public Function LaunchQuestion(ByRef dialog As jsMessage, errCode As String, content As String, head As String, title As String) As jsMessage
        dialog.imgIcon.Image = System.Drawing.SystemIcons.Question.ToBitmap
        ' Enter triggers Yes and Escape triggers No. This works because CancelButton runs
        ' btnControl1's click, which goes to closeFormNo_Click.
        dialog.AcceptButton = dialog.btnControl2
        dialog.CancelButton = dialog.btnControl1
        dialog.btnControl2.Text = "Yes"
        dialog.btnControl1.Text = "No"
        dialog.btnControl1.Visible = True
        dialog.btnControl2.Visible = True
        dialog.btnControl3.Visible = False

        ' Each button gets its own handler, so the result depends on which button was clicked, not
        ' on its position or caption.
        AddHandler btnControl1.Click, AddressOf closeFormNo_Click
        AddHandler btnControl2.Click, AddressOf closeFormYes_Click

        ' Both cases differ only in their default texts; the button setup above is shared.
        Select Case errCode
            Case "ConfirmChanges"
                If title <> "" Then
                    dialog.Text = title
                Else
                    dialog.Text = "Please Confirm Changes"
                End If
                If head <> "" Then
                    dialog.lblHeading.Text = head
                Else
                    dialog.lblHeading.Text = "Attention - Are you sure you want to save your changes?"
                End If
                If content <> "" Then
                    dialog.lblContent.Text = content
                Else
                    dialog.lblContent.Text = "Please review your submission and confirm if you would like to make the changes."
                End If
            ' The deeper indentation is only layout; this Case belongs to the same Select as
            ' ConfirmChanges.
            Case "ConfirmSubmission"
                    If title <> "" Then
                        dialog.Text = title
                    Else
                        dialog.Text = "Please Confirm Submission"
                    End If
                    If head <> "" Then
                        dialog.lblHeading.Text = head
                    Else
                        dialog.lblHeading.Text = "Attention - Are you sure you want to submit this?"
                    End If
                    If content <> "" Then
                        dialog.lblContent.Text = content
                    Else
                        dialog.lblContent.Text = "Please review your submission and confirm if it is ready for submission."
                    End If
        End Select
        dialog.lblHeading.forceresize
        dialog.lblContent.forceresize
        Return dialog
    End Function
#End Region

    ''' <summary>
    ''' Gives a keyboard route to the same details view that a click on the icon opens.
    ''' </summary>
    Private Sub jsMessage_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F9 without Ctrl does nothing.
        If e.KeyCode = Keys.F9 AndAlso e.Control = True Then
            ' errorCode may be Nothing when the constructor got no exception, and furtherInfo
            ' receives it as is.
            Dim frm As New furtherInfo(errorCode)
            frm.ShowDialog()
        End If
    End Sub

#Region "button clicking"
    ''' <summary>
    ''' Setting DialogResult before Close makes the modal ShowDialog in the constructor end with OK.
    ''' The caller can then read that value from the instance.
    ''' </summary>
    Private Sub closeFormOK_Click(sender As Object, e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Gives the Cancel result. None of the Launch functions attach it, so any use would come from
    ''' code outside them.
    ''' </summary>
    Private Sub closeFormCancel_Click(sender As Object, e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Wired to btnControl2 only in the question layout, where that button is captioned "Yes".
    ''' </summary>
    Private Sub closeFormYes_Click(sender As Object, e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reached by a click on btnControl1 in the question layout or by Escape through CancelButton.
    ''' Either way the form closes with No.
    ''' </summary>
    Private Sub closeFormNo_Click(sender As Object, e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' The Using block disposes the details form once its modal display ends, so every click opens
    ''' a fresh one.
    ''' </summary>
    Private Sub imgIcon_Click(sender As Object, e As EventArgs) Handles imgIcon.Click
        Using frm As New furtherInfo(errorCode)
            frm.ShowDialog()
        End Using
    End Sub

End Class
