''' <summary>
''' Drives a wizard form that imports employee mobile passwords from a text file. Each time the form
''' is activated it resets its titles and help text. Browse fills the path box from a file dialog.
''' Next checks the path, the file and its content, then passes the file's lines to the shared
''' password update routine. A status label reports each outcome.
''' </summary>
Public Class frmMobilePasswords

    Private Sub frmMobilePasswords_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        subActivate()
    End Sub

    Private Sub frmMobilePasswords_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        picQLX.ImageLocation = gfncGetResource("module-icon.bmp", "HESA")
        Me.Visible = True

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        subCreateEvent()
    End Sub

    ''' <summary>
    ''' Clearing FileName first means a cancelled dialog returns an empty name, so the path box
    ''' keeps its previous value.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click

        'Init
        dlgFiles.FileName = ""

        'Show Dialog
        Call dlgFiles.ShowDialog()

        'Update path with the selection
        If (dlgFiles.FileName <> "") Then
            txtPath.Text = dlgFiles.FileName
        End If

    End Sub

    Private Sub subActivate()

        lblMainTitle.Text = "Update Mobile Passwords"
        lblSecondTitle.Text = "This wizard will allow the import of employee passwords"

        fraHelp.Text = "Select Import File"
        ' The two-column format described here is not checked by this form; the raw lines go
        ' straight to the update routine.
        Dim strHelp As String = "Enter (or browse) to the path of the file that contains the passwords to import." & _
         vbNewLine & vbNewLine & _
        "The file will need to have 2 columns separated by a comma. The first column must contain the employee reference that will be updated, the second column must contain the plain text password to update. The function will then encrypt the password and update the database to reflect the employees new mobile password."

        lblHelp.Text = strHelp

    End Sub

    ''' <summary>
    ''' Each check replaces the running message and exits early, so the update runs only for a
    ''' non-blank path to an existing, non-blank file. Content is split on carriage returns alone,
    ''' so with Windows line endings every piece after the first still starts with a line feed.
    ''' </summary>
    Private Sub subCreateEvent()

        'Init
        objStatusLabel.Text = "Process running ..."

        'Check path
        If (txtPath.Text.Trim().Length = 0) Then
            objStatusLabel.Text = "Please enter/browse to the import file"
            Exit Sub
        End If

        'Check file exists
        If (gfncFileExists(txtPath.Text.Trim()) = False) Then
            objStatusLabel.Text = "Import file not found at nominated path"
            Exit Sub
        End If

        'Get file contents
        Dim strContent As String

        'Get passwords in file
        strContent = gfncGetFileContents(txtPath.Text.Trim())

        'Check content
        If (strContent.Trim().Length = 0) Then
            objStatusLabel.Text = "Import file is empty"
            Exit Sub
        End If

        'Update database
        Call gsubUpdateMobilePasswords(strContent.Split(Chr(13)))

        'End Process
        objStatusLabel.Text = "Process Completed Successfully"
        Call gsubMessage("Process Completed Successfully", "Drarovik HR", MsgBoxStyle.OkOnly)

    End Sub

End Class
