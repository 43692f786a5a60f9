<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBrowserView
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.gexMain = New Janus.Windows.GridEX.GridEX
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.cmdTemplateLookup = New System.Windows.Forms.Button
        Me.txtQUERY_ID = New System.Windows.Forms.TextBox
        Me.cmdClose = New System.Windows.Forms.Button
        CType(Me.gexMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select"
        '
        'gexMain
        '
        Me.gexMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexMain.Location = New System.Drawing.Point(12, 68)
        Me.gexMain.Name = "gexMain"
        Me.gexMain.Size = New System.Drawing.Size(680, 410)
        Me.gexMain.TabIndex = 8
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(341, 30)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(70, 25)
        Me.cmdRefresh.TabIndex = 9
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'cmdTemplateLookup
        '
        Me.cmdTemplateLookup.Location = New System.Drawing.Point(298, 30)
        Me.cmdTemplateLookup.Name = "cmdTemplateLookup"
        Me.cmdTemplateLookup.Size = New System.Drawing.Size(27, 21)
        Me.cmdTemplateLookup.TabIndex = 11
        Me.cmdTemplateLookup.Text = "..."
        Me.cmdTemplateLookup.UseVisualStyleBackColor = True
        '
        'txtQUERY_ID
        '
        Me.txtQUERY_ID.BackColor = System.Drawing.Color.White
        Me.txtQUERY_ID.Enabled = False
        Me.txtQUERY_ID.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtQUERY_ID.Location = New System.Drawing.Point(72, 30)
        Me.txtQUERY_ID.MaxLength = 40
        Me.txtQUERY_ID.Name = "txtQUERY_ID"
        Me.txtQUERY_ID.ReadOnly = True
        Me.txtQUERY_ID.Size = New System.Drawing.Size(220, 20)
        Me.txtQUERY_ID.TabIndex = 10
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(623, 30)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(70, 25)
        Me.cmdClose.TabIndex = 12
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'frmBrowserView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(705, 485)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdTemplateLookup)
        Me.Controls.Add(Me.txtQUERY_ID)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.gexMain)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmBrowserView"
        Me.Text = "Browser"
        CType(Me.gexMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gexMain As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents cmdTemplateLookup As System.Windows.Forms.Button
    Friend WithEvents txtQUERY_ID As System.Windows.Forms.TextBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
End Class
