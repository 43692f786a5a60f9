Public Class frmHRFormEditorView
	Private mFormReference As String
	Private formRefCode As String = String.Empty
    Private URLParameter As String = String.Empty
    Private URLErrorMsg As String = "Please enter a valid URL."

#Region "Gets value from the Form Layouts View"
	''' <summary>
	''' Must be called before the form is shown, because Load reads mFormReference; if it is never
	''' set, mFormReference.ToString throws.
	''' </summary>
	Public Sub GetArguments(ByVal FormReference As String)
		mFormReference = FormReference
	End Sub
#End Region

	Private Sub frmHRFormBuilderDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		LoadFormDefinition()
	End Sub

#Region "Set default urls and form reference and descriptions"
	Private Sub LoadFormDefinition()

        ' Load the parameter file with launching url and display in frm
        URLParameter = gGetParameter(String.Empty, "ADM", "FrmViewURL", "", "")

        If URLParameter <> String.Empty Then
            txtURL.Text = URLParameter
        End If

        Dim strXML As String = String.Empty

        Dim bXML As New DrarovikXML(GlobalEnvironment.mobjEnvironment)

        bXML.StartRequest("GET_CAPTURE_DEF")
        bXML.AddRequestArg("CODE_ID", mFormReference)

        ' Kept separately so Launch can append it as the REFERENCE query value.
        formRefCode = mFormReference.ToString
        strXML = bXML.Request

        ' Is the xml nothing?
        If strXML = String.Empty Then
            MessageBox.Show("ERROR: HRXml is empty, thus no forms were passed in.", "Error")
            Me.Close()
            ' Close if nothing is loaded
            Exit Sub
        End If

        ' Is the Error flag true
        If gfncGetArgument(strXML, "ERROR") <> String.Empty Then
            MsgBox("Error")
            Me.Close()
            ' Close if nothing is loaded
            Exit Sub
        End If

        ' From here strXML holds only the CAPTURE_FORMAT section, so the description is read from
        ' inside it.
        strXML = gfncGetArgument(strXML, "CAPTURE_FORMAT")

        ' Load Form Reference and Description
        txtFormRef.Text = formRefCode
        txtFormDescription.Text = gfncGetArgument(strXML, "FORM_DESCRIPTION")

        ' Set then to Read Only
        txtFormRef.Enabled = False
        txtFormDescription.Enabled = False


	End Sub
#End Region

#Region "Launch external PAT forms"
	' Launches the external form page in the web browser
	Private Sub cmdLaunch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLaunch.Click

        ' Save new path to config file
        gSetParameter(String.Empty, "ADM", "FrmViewURL", txtURL.Text)
        ' The saved value is read back, falling back to the box text, so the launch uses the
        ' stored address.
        URLParameter = gGetParameter(String.Empty, "ADM", "FrmViewURL", txtURL.Text, "")
        ' prepare the data string to send to the web browser to populate the select box
        Dim info As String = "?REFERENCE=" + formRefCode

        ' Launch the process (web browser) with folder (datastring)
        Try
            Process.Start(URLParameter + info)
        Catch ex As Exception
            ' Is the url empty or wrong?
            MessageBox.Show(URLErrorMsg, "Error")
        End Try

        ' The form closes even when launching fails.
        Me.Dispose()

	End Sub
#End Region

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Dispose()
    End Sub

End Class
