<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DrarovikGridButtons
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not components Is Nothing Then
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
        Me.cmdNew = New System.Windows.Forms.ToolStripButton()
        Me.cmdEdit = New System.Windows.Forms.ToolStripButton()
        Me.cmdDelete = New System.Windows.Forms.ToolStripButton()
        Me.cmdView = New System.Windows.Forms.ToolStripButton()
        Me.tstMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tstMain
        '
        Me.tstMain.BackColor = System.Drawing.SystemColors.Window
        Me.tstMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tstMain.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tstMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdNew, Me.cmdEdit, Me.cmdDelete, Me.cmdView})
        Me.tstMain.Location = New System.Drawing.Point(0, 0)
        Me.tstMain.Name = "tstMain"
        Me.tstMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tstMain.Size = New System.Drawing.Size(313, 54)
        Me.tstMain.TabIndex = 11
        '
        'cmdNew
        '
        Me.cmdNew.Image = My.Resources.Resources.new_record
        Me.cmdNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(36, 51)
        Me.cmdNew.Text = "New"
        Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdEdit
        '
        Me.cmdEdit.Image = My.Resources.Resources.edit_record
        Me.cmdEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(36, 51)
        Me.cmdEdit.Text = "Edit"
        Me.cmdEdit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdDelete
        '
        Me.cmdDelete.Image = My.Resources.Resources.delete_record
        Me.cmdDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(44, 51)
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdView
        '
        Me.cmdView.Image = My.Resources.Resources.view_record
        Me.cmdView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(36, 51)
        Me.cmdView.Text = "View"
        Me.cmdView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdView.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'DrarovikGridButtons
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tstMain)
        Me.Name = "DrarovikGridButtons"
        Me.Size = New System.Drawing.Size(313, 50)
        Me.tstMain.ResumeLayout(False)
        Me.tstMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdNew As System.Windows.Forms.ToolStripButton
    Public WithEvents cmdEdit As System.Windows.Forms.ToolStripButton
    Public WithEvents cmdDelete As System.Windows.Forms.ToolStripButton
    Public WithEvents cmdView As System.Windows.Forms.ToolStripButton
    Public WithEvents tstMain As System.Windows.Forms.ToolStrip
End Class
