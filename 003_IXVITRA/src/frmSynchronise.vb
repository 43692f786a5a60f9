' Drives a one-page employee synchronisation wizard. Loading fills in its titles, help text and
' page indicator, and the Next button runs the synchronisation after a confirmation prompt. The
' result replaces the page indicator in the status label, and Cancel simply closes the form.
Imports GarraRia.DotNetFunctions
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRGlobalConstants

Public Class frmSynchronise

    Private Sub frmCreateHESARef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call subActivate()
        Me.Visible = True
    End Sub

    Private Sub frmCreateHESARef_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

        ' The icon location is assigned on every repaint, not only once at load.
        picQLX.ImageLocation = gfncGetResource("module-icon.bmp", "HESA")
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click
        If gfncContinue("Process may take a few minutes, continue?", False) Then
            Dim strError As String = ""

            Cursor.Current = Cursors.WaitCursor
            objStatusLabel.Text = "Please wait..."
            ' The synchronisation runs on the UI thread and blocks painting, so Refresh forces the
            ' wait message onto the screen before the call starts.
            Refresh()

            Cursor.Current = Cursors.WaitCursor

            ' The Initialise checkbox state is passed as the second argument, and strError is then
            ' reused for the final status text.
            If gfncSynchroniseEmployeeDB(strError, cbxInitialise.Checked) Then
                strError = "Process completed."
            Else
                ' On failure the status shows a fixed heading, then on a new line whatever text
                ' strError holds after the call.
                strError = $"Process failed. {System.Environment.NewLine}{strError}"
            End If

            Cursor.Current = Cursors.Default
            objStatusLabel.Text = strError
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub subActivate()

        lblMainTitle.Text = "Employee Synchronisation"
        lblSecondTitle.Text = "This wizard will synchronise the data in the ABW HESA system with the information in the personnel database"

        fraHelp.Text = " Synchronisation"

        lblHelp.Text = "The wizard will use the browser set on the System Definitions to select which employees are included. The fields set on the System Definitions will be transferred from the personnel database to the HESA database." & vbNewLine & vbNewLine & "If Initialise (Delete Existing) is selected then the HESA data will be cleared before the synchronisation." & vbNewLine & vbNewLine & "If Initialise (Delete Existing) is NOT selected then the fields set on the System Definitions will be transferred for existing employees and new HESA records will be created for only new employees found in the personnel database."
        ' The wizard has a single page, so this indicator is fixed.
        Dim strTemp As String = " Page 1 of 1 "
        objStatusLabel.Text = strTemp

    End Sub


End Class
