''' <summary>
''' The grid screen that desktop keys "GarraRia.frmGrid...." name. The shell fills its own grid
''' for those keys; opened by name (mode, key, entity) it lists the entity's rows.
''' </summary>
Public Class frmGrid
    Inherits System.Windows.Forms.Form

    Friend WithEvents grdMain As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells}

    Public Sub New()
        Me.Text = "Grid"
        Me.Size = New Size(800, 500)
        Me.Controls.Add(grdMain)
    End Sub

    Public Sub GetArguments(ByVal strMode As String, ByVal strSeqId As String, Optional ByVal strEntity As String = "")
        If strEntity = "" Then Exit Sub
        Me.Text = strEntity
        grdMain.DataSource = gfncRecordSetToDataTable(gfncExecute("SELECT * FROM " & strEntity & " WHERE VARIATION_ID = ?", "", VARIATION_ID()))
    End Sub

End Class
