' Handles ribbon buttons for a candidate maintenance form: Attachments opens an attachments form
' keyed by the employee ID or, if that is blank, by the padded key value; other buttons go to the
' base handler, and Close then also closes this form.
Imports GarraRia.DotNetFunctions

Partial Public Class frmCandidate
    Inherits GarraRia.frmDrarovikMaint

    Protected Overrides ReadOnly Property CreateParams As System.Windows.Forms.CreateParams
        Get
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            ' Or keeps every existing extended style bit and adds one more.
            cp.ExStyle = cp.ExStyle Or 33554432
            Return cp
        End Get
    End Property


    Public Overrides Function ChildForm() As System.Windows.Forms.Form
        Return Me
    End Function

    Public Overrides Sub Ribbon_ToolClick(ByVal eventType As MaintenanceFormButtons)
        Select Case eventType
            Case MaintenanceFormButtons.Attachments
                If Trim(txtEMP_ID.Text) <> String.Empty Then
                    DrarovikEnv.Forms.LaunchDotNetForm("GarraRia", "frmAttachments", Nothing, Nothing, "A", txtEMP_ID.Text, "PNLCAND")
                Else
                    ' Pads to ten characters, so a key of "123" becomes "0000000123".
                    DrarovikEnv.Forms.LaunchDotNetForm("GarraRia", "frmAttachments", Nothing, Nothing, "A", MyBase.KeyValue.PadLeft(10, "0"c), "PNLCAND")
                End If
            Case Else
                MyBase.Ribbon_ToolClick(eventType)
                If eventType = MaintenanceFormButtons.Close Then
                    Me.Close()
                End If
        End Select
    End Sub
End Class
