<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnalyseData
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gexMain = New Janus.Windows.GridEX.GridEX()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.objStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdCollapse = New System.Windows.Forms.Button()
        Me.cmdExpand = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        CType(Me.gexMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.objStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'gexMain
        '
        Me.gexMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gexMain.Location = New System.Drawing.Point(12, 65)
        Me.gexMain.Name = "gexMain"
        Me.gexMain.Size = New System.Drawing.Size(680, 400)
        Me.gexMain.TabIndex = 7
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(12, 30)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(70, 25)
        Me.cmdRefresh.TabIndex = 8
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objStatusLabel})
        Me.objStatus.Location = New System.Drawing.Point(0, 471)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(705, 22)
        Me.objStatus.SizingGrip = False
        Me.objStatus.TabIndex = 19
        Me.objStatus.Text = "StatusStrip1"
        '
        'objStatusLabel
        '
        Me.objStatusLabel.Name = "objStatusLabel"
        Me.objStatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(622, 30)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(70, 25)
        Me.cmdClose.TabIndex = 20
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdCollapse
        '
        Me.cmdCollapse.Location = New System.Drawing.Point(88, 30)
        Me.cmdCollapse.Name = "cmdCollapse"
        Me.cmdCollapse.Size = New System.Drawing.Size(70, 25)
        Me.cmdCollapse.TabIndex = 21
        Me.cmdCollapse.Text = "Collapse All"
        Me.cmdCollapse.UseVisualStyleBackColor = True
        '
        'cmdExpand
        '
        Me.cmdExpand.Location = New System.Drawing.Point(164, 30)
        Me.cmdExpand.Name = "cmdExpand"
        Me.cmdExpand.Size = New System.Drawing.Size(70, 25)
        Me.cmdExpand.TabIndex = 22
        Me.cmdExpand.Text = "Expand All"
        Me.cmdExpand.UseVisualStyleBackColor = True
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(546, 30)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(70, 25)
        Me.cmdExport.TabIndex = 23
        Me.cmdExport.Text = "Export"
        Me.cmdExport.UseVisualStyleBackColor = True
        Me.cmdExport.Visible = False
        '
        'frmAnalyseData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(705, 493)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdExpand)
        Me.Controls.Add(Me.cmdCollapse)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.gexMain)
        Me.Name = "frmAnalyseData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Results of Integrity Check"
        CType(Me.gexMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gexMain As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents objStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents objStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdCollapse As System.Windows.Forms.Button
    Friend WithEvents cmdExpand As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
End Class
