''' <summary>
''' Dialog form that takes its icon from a shared helper on load, closes on Cancel, and on OK shows
''' a restart notice before closing.
''' </summary>
Public Class frmParameters

	Public Sub GetArguments()


	End Sub

	Private Sub frmParameters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		GarraRia.HRScreenFunctions.gsubSetFormIcon(Me)

	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

		Me.Close()

	End Sub

	Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
    ' MsgBox is modal, so the form stays open until the user dismisses this notice.
    MsgBox("Some settings will not take effect until you restart the application.", MsgBoxStyle.Information, "Settings")
        Me.Close()
    End Sub

End Class
