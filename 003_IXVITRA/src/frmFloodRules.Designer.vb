<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFloodRules
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents lblVALUE_TO As System.Windows.Forms.Label
	Public WithEvents lblVALUE_FROM As System.Windows.Forms.Label
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents txtTO As System.Windows.Forms.TextBox
	Public WithEvents txtFROM As System.Windows.Forms.TextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.lblVALUE_TO = New System.Windows.Forms.Label
		Me.lblVALUE_FROM = New System.Windows.Forms.Label
		Me.cmdClose = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.txtTO = New System.Windows.Forms.TextBox
		Me.txtFROM = New System.Windows.Forms.TextBox
		Me.SuspendLayout()
		'
		'lblVALUE_TO
		'
		Me.lblVALUE_TO.AutoSize = True
		Me.lblVALUE_TO.Location = New System.Drawing.Point(15, 48)
		Me.lblVALUE_TO.Name = "lblVALUE_TO"
		Me.lblVALUE_TO.Size = New System.Drawing.Size(90, 13)
		Me.lblVALUE_TO.TabIndex = 58
		Me.lblVALUE_TO.Text = "Destination Value"
		'
		'lblVALUE_FROM
		'
		Me.lblVALUE_FROM.AutoSize = True
		Me.lblVALUE_FROM.Location = New System.Drawing.Point(15, 14)
		Me.lblVALUE_FROM.Name = "lblVALUE_FROM"
		Me.lblVALUE_FROM.Size = New System.Drawing.Size(69, 13)
		Me.lblVALUE_FROM.TabIndex = 57
		Me.lblVALUE_FROM.Text = "Source Value"
		'
		'cmdClose
		'
		Me.cmdClose.Location = New System.Drawing.Point(173, 80)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(70, 25)
		Me.cmdClose.TabIndex = 56
		Me.cmdClose.Text = "&Close"
		'
		'cmdOK
		'
		Me.cmdOK.Location = New System.Drawing.Point(97, 80)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(70, 25)
		Me.cmdOK.TabIndex = 55
		Me.cmdOK.Text = "&OK"
		'
		'txtTO
		'
		Me.txtTO.AcceptsReturn = True
		Me.txtTO.Location = New System.Drawing.Point(122, 45)
		Me.txtTO.MaxLength = 10
		Me.txtTO.Name = "txtTO"
		Me.txtTO.Size = New System.Drawing.Size(121, 21)
		Me.txtTO.TabIndex = 53
		'
		'txtFROM
		'
		Me.txtFROM.AcceptsReturn = True
		Me.txtFROM.Location = New System.Drawing.Point(122, 12)
		Me.txtFROM.MaxLength = 10
		Me.txtFROM.Name = "txtFROM"
		Me.txtFROM.Size = New System.Drawing.Size(121, 21)
		Me.txtFROM.TabIndex = 52
		'
		'frmFloodRules
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(257, 115)
		Me.Controls.Add(lblVALUE_TO)
		Me.Controls.Add(lblVALUE_FROM)
		Me.Controls.Add(cmdClose)
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(txtTO)
		Me.Controls.Add(txtFROM)
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmFloodRules"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "HESA Template Rule"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
