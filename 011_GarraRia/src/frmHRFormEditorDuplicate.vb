''' <summary>
''' Dialog that copies an existing capture form definition under a new reference code and name.
''' GetArguments must be called before the form loads, because Load sends a GET_CAPTURE_DEF request
''' for the stored reference and fills the original-code and original-name boxes from the reply. On
''' Duplicate, the new name and code must be non-empty, and a lookup of the new code must return no
''' ENTITY. It then re-fetches the original's CAPTURE_FORMAT and sends it under the new code with
''' SAVE_CAPTURE_DEF. Once the save is attempted, the dialog is disposed whatever the outcome;
''' Cancel disposes it as well.
''' </summary>
Public Class frmHRFormEditorDuplicate

    Private mFormReference As String

    Private formRefCode As String = String.Empty

    ''' <summary>
    ''' Stores the code of the form to copy; both the load and the duplicate step read it, so it has
    ''' to be set before the dialog is shown.
    ''' </summary>
    Public Sub GetArguments(ByVal FormReference As String)

        mFormReference = FormReference

    End Sub

    Private Sub frmHRFormEditorDuplidate_load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadFormDefinition()

    End Sub

    Private Sub LoadFormDefinition()

        Dim strResult As String = String.Empty

        Dim rqForm As New DrarovikXML(GlobalEnvironment.mobjEnvironment)

        rqForm.StartRequest("GET_CAPTURE_DEF")

        rqForm.AddRequestArg("CODE_ID", mFormReference)

        formRefCode = mFormReference.ToString()

        strResult = rqForm.Request()

        ' An empty reply and a reply carrying ERROR both close the dialog, and Exit Sub keeps the
        ' CAPTURE_FORMAT lookup off a failed reply.
        If strResult = String.Empty Then
            MessageBox.Show("ERROR: HRXml is empty, thus no forms were passed in.")
            Me.Close()
            Exit Sub
        ElseIf gfncGetArgument(strResult, "ERROR") <> String.Empty Then
            MsgBox("Error")
            Me.Close()
            Exit Sub
        End If

        ' FORM_DESCRIPTION sits inside the CAPTURE_FORMAT block, so the reply is narrowed to that
        ' block before the name is read.
        strResult = gfncGetArgument(strResult, "CAPTURE_FORMAT")

        txtFormReferenceOriginal.Text = Me.formRefCode
        txtFormNameOriginal.Text = gfncGetArgument(strResult, "FORM_DESCRIPTION")

    End Sub

    Private Sub cmdDuplicate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDuplicate.Click

        If txtFormNameNew.Text = String.Empty Then
            MessageBox.Show("Please enter a form name.", "Form Name")
            Exit Sub
        End If

        If txtFormReferenceNew.Text = String.Empty Then
            MessageBox.Show("Please ensure that the reference code is alphanumeric, non-empty and no more than 10 characters.", "Form Reference")
            Exit Sub
        End If

        Dim formName As String = txtFormNameNew.Text
        Dim refCode As String = txtFormReferenceNew.Text

        Dim rqForm As New DrarovikXML(GlobalEnvironment.mobjEnvironment)

        rqForm.StartRequest("GET_CAPTURE_DEF")

        rqForm.AddRequestArg("CODE_ID", refCode)

        ' Any ENTITY value in the reply for the new code is taken to mean a definition already
        ' uses it, so the copy is refused.
        If gfncGetArgument(rqForm.Request(), "ENTITY") <> String.Empty Then
            MessageBox.Show("Please ensure that the reference code is unique.", "Form Reference")
            Exit Sub
        End If

        rqForm.StartRequest("GET_CAPTURE_DEF")

        rqForm.AddRequestArg("CODE_ID", mFormReference)

        Dim captureDef As String = rqForm.Request()

        captureDef = gfncGetArgument(captureDef, "CAPTURE_FORMAT")

        ' The original's ENTITY is sent as ACTIVITY, so the copy keeps the original's activity.
        Dim activity As String = gfncGetArgument(captureDef, "ENTITY")

        gsubAddArgument(captureDef, "FORM_DESCRIPTION", formName)

        ' The save uses the new code and name with the original's activity and format.
        rqForm.StartRequest("SAVE_CAPTURE_DEF")

        rqForm.AddRequestArg("CODE_ID", refCode)
        rqForm.AddRequestArg("ACTIVITY", activity)
        rqForm.AddRequestArg("DESCRIPTION", formName)
        rqForm.AddRequestArg("CAPTURE_FORMAT", captureDef)

        Dim saveResult As String = String.Empty
        ' A thrown request and an ERROR reply show the same message and both dispose the dialog.
        Try
            saveResult = rqForm.Request()
        Catch ex As Exception
            MessageBox.Show("There has been an error when trying to duplicate the selected form..", "Form Duplication Error")
            MyBase.Dispose()
            Exit Sub
        End Try

        If gfncGetArgument(saveResult, "ERROR") <> String.Empty Then
            MessageBox.Show("There has been an error when trying to duplicate the selected form..", "Form Duplication Error")
            MyBase.Dispose()
            Exit Sub
        End If


        MessageBox.Show("The form has been successfully duplicated.", "Form Duplicated")
        MyBase.Dispose()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        MyBase.Dispose()

    End Sub

End Class
