Imports GarraRia.GlobalEnvironment
Imports GarraRia.DotNetFunctions
Imports GarraRia.HRGlobalFunctions

Public Class frmTestWebService

    'Tab Control Variables
    Dim mintTotalTabs As Integer = 0
    Dim mintCurrentTab As Integer = 0
    Dim objToolTip As New ToolTip
    Dim lobjWebService As Object

    Private Sub frmTestWebService_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Setup the tooltip control with some suitable settings.
        objToolTip.AutoPopDelay = 5000
        objToolTip.InitialDelay = 1000
        objToolTip.ReshowDelay = 500
        objToolTip.ShowAlways = True

        'Set up the tooltip text for the object
        objToolTip.SetToolTip(Me.txtWebRef, mstrWebRef)
        ' These boxes are read-only, so the checks in cmdTest_Click test these configured values.
        txtWebRef.Text = mobjWebService.Url
        txtUserId.Text = mobjWSCredentials.Username
        txtClient.Text = mobjWSCredentials.Client

        Visible = True

    End Sub

    Private Sub frmTestWebService_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        picQLX.ImageLocation = gfncGetResource("module-icon.bmp", "HESA")
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click

        Close()

    End Sub

    Private Sub cmdTest_Click(sender As Object, e As EventArgs) Handles cmdTest.Click

        Dim objTemplates As DataSet
        Dim strError As String

        Cursor.Current = Cursors.WaitCursor

        'If txtWebRef is empty then there is no web service to test
        If txtWebRef.Text = "" Then
            ' The fields are checked in order (URL, user, client), and the first empty one stops
            ' the test with a single message.
            strError = "Please ensure you have specified a Web Service URL before running this utility"
            gsubError(strError, True)
            Exit Sub
        End If

        'If txtUserId is empty then there is no web service user id to test
        If txtUserId.Text = "" Then
            strError = "Please ensure you have specified a User Id before running this utility"
            gsubError(strError, True)
            Exit Sub
        End If

        'If txtClient is empty then there is no web service client to test
        If txtClient.Text = "" Then
            strError = "Please ensure you have specified your Web Service Client Id before running this utility"
            gsubError(strError, True)
            Exit Sub
        End If

        objTemplates = New DataSet

        ' fncGetTemplates returns False on any exception after showing its message, so only the
        ' contact image and the status text change here, and the other two images stay as they
        ' were.
        If Not fncGetTemplates(objTemplates, "", "") Then

            'Set the status images.
            picContactWS.ImageLocation = gfncGetResource("stop.gif", "")
            objStatusLabel.Text = "Could not establish contact with the web service."
            Exit Sub

        Else
            'Set the status images.
            picContactWS.ImageLocation = gfncGetResource("tick.gif", "")

            'If objTemplates returns then we have made contact with the web service, so inform the user.
            If objTemplates Is Nothing Then
                ' objTemplates holds whatever gfncTemplateListToDataSet returned, so it is checked
                ' again even after a successful call.
                picTesting.ImageLocation = gfncGetResource("stop.gif", "")
                objStatusLabel.Text = "No templates provided by web service."
                Exit Sub
            Else
                picTesting.ImageLocation = gfncGetResource("tick.gif", "")

                'Finally test if the web service returned any templates.

                If objTemplates.Tables(0).Rows.Count > 0 Then
                    ' Only the first table's row count decides this step.
                    picTemplates.ImageLocation = gfncGetResource("tick.gif", "")
                Else
                    picTemplates.ImageLocation = gfncGetResource("stop.gif", "")
                    objStatusLabel.Text = "No templates provided by web service"
                    Exit Sub
                End If

            End If

        End If

        ' This is reached only when all three steps have been marked with a tick.
        objStatusLabel.Text = "Test completed"

        Cursor.Current = Cursors.Default

    End Sub

    Private Function fncGetTemplates(ByRef objTemplateList As DataSet, _
                                     Optional ByVal strFormList As String = "", _
                                     Optional ByVal strDescrList As String = "") As Boolean

        Dim strMetaFile As Object

        Try

            strMetaFile = mobjWebService.GetTemplateList("", "", mobjWSCredentials)

            'Convert the returning metafile into a templates dataset
            objTemplateList = gfncTemplateListToDataSet(strMetaFile)

            ' True is returned only after the conversion, so a failed conversion also counts as
            ' failed contact.
            Return True

        Catch objException As Exception

            MsgBox(objException.Message)

            fncGetTemplates = False

        End Try

    End Function

End Class
