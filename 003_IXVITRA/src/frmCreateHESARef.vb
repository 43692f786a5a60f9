' A form that starts one process creating HESA staff identifiers on person records. On load it
' sets the logo, then calls subActivate to fill in the title, help and status text, and then shows
' itself. The Next button opens the "PNLEMPHESAP" class by late binding and calls its
' SetHESAReference method with an empty string. It then reports the outcome in the status label.
' Cancel closes the form without doing anything.
Option Strict Off
Option Explicit On
Imports GarraRia.RegularExpressions
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.DotNetFunctions

Public Class frmCreateHESARef

#Region "Form Events"

    Private Sub frmCreateHESARef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set the logo for image area
        Me.picQLX.ImageLocation = gfncGetResource("module-icon.bmp", "HESA")

        'Call routine to set form elements.
        subActivate()

        Me.Visible = True
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' Declared As Object so that SetHESAReference is resolved at run time; this late binding
        ' compiles only because Option Strict is Off.
        Dim objHESAProcess, objResult As Object
        Dim strMessage As String

        Dim strReference As String

        objResult = New Object

        ' Nothing runs, and neither the cursor nor the status changes, unless gfncContinue returns
        ' True.
        If gfncContinue("", False) Then
            strMessage = ""

            ' The wait cursor and "Please wait..." stay in place only while the class is opened
            ' and the reference call runs.
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            objStatusLabel.Text = "Please wait..."

            'Create reference
            If gfncOpenClass("PNLEMPHESAP", objResult) Then
                objHESAProcess = objResult
                strReference = ""
                objHESAProcess.SetHESAReference(strReference)
                ' This message is set whenever SetHESAReference returns normally, since its result
                ' is not inspected.
                strMessage = "Process completed."
            Else
                strMessage = "Process could not be started."
            End If
            objResult = Nothing

            ' This status reflects whether or not gfncOpenClass succeeded.
            objStatusLabel.Text = strMessage

            Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub
#End Region

#Region "subRoutines"
    Private Sub subActivate()

        Me.lblMainTitle.Text = "Staff Identifier Creation"
        Me.lblSecondTitle.Text = "This facility will create a HESA staff identifier on the person record for all employees who do not already have an identifier."

        Me.fraHelp.Text = " Identifier Creation. "
        Me.lblHelp.Text = vbCrLf & "The reference is generated in accordance to the rules defined by HESA." & vbCrLf & vbCrLf & "Please note that for the reference to be created each employee must have a Start Date of employment and the Institute Identifier must be set on the System Definitions."

        Dim strStatus As String

        ' The form has a single page, so this text shows until Next replaces it with the outcome
        ' message.
        strStatus = " Page 1 of 1 "
        Me.objStatusLabel.Text = strStatus

    End Sub

    Private Sub subCreateEvent()

    End Sub

#End Region

End Class
