<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DrarovikAddRemButtons
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tstMain = New System.Windows.Forms.ToolStrip()
        Me.cmdAdd = New System.Windows.Forms.ToolStripButton()
        Me.cmdAddAll = New System.Windows.Forms.ToolStripButton()
        Me.cmdRemoveAll = New System.Windows.Forms.ToolStripButton()
        Me.cmdRemove = New System.Windows.Forms.ToolStripButton()
        Me.tstMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tstMain
        '
        Me.tstMain.BackColor = System.Drawing.SystemColors.Window
        Me.tstMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tstMain.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tstMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdAdd, Me.cmdAddAll, Me.cmdRemove, Me.cmdRemoveAll})
        Me.tstMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tstMain.Location = New System.Drawing.Point(0, 0)
        Me.tstMain.Name = "tstMain"
        Me.tstMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tstMain.Size = New System.Drawing.Size(77, 237)
        Me.tstMain.TabIndex = 11
        '
        'cmdAdd
        '
        Me.cmdAdd.Image = My.Resources.Resources.list_add
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 51)
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdAddAll
        '
        Me.cmdAddAll.Image = My.Resources.Resources.list_add_all
        Me.cmdAddAll.Name = "cmdAddAll"
        Me.cmdAddAll.Size = New System.Drawing.Size(75, 51)
        Me.cmdAddAll.Text = "Add All"
        Me.cmdAddAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAddAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdRemoveAll
        '
        Me.cmdRemoveAll.Image = My.Resources.Resources.list_remove_all
        Me.cmdRemoveAll.Name = "cmdRemoveAll"
        Me.cmdRemoveAll.Size = New System.Drawing.Size(75, 51)
        Me.cmdRemoveAll.Text = "Remove All"
        Me.cmdRemoveAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdRemoveAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdRemove
        '
        Me.cmdRemove.Image = My.Resources.Resources.list_remove
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(75, 51)
        Me.cmdRemove.Text = "Remove"
        Me.cmdRemove.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'DrarovikAddRemButtons
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tstMain)
        Me.Name = "DrarovikAddRemButtons"
        Me.Size = New System.Drawing.Size(77, 240)
        Me.tstMain.ResumeLayout(False)
        Me.tstMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdAddAll As System.Windows.Forms.ToolStripButton
    Public WithEvents cmdAdd As System.Windows.Forms.ToolStripButton
    Public WithEvents cmdRemove As System.Windows.Forms.ToolStripButton
    Public WithEvents cmdRemoveAll As System.Windows.Forms.ToolStripButton
    Public WithEvents tstMain As ToolStrip
End Class
