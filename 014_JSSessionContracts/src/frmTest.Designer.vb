<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTest
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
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
    Me.lblTYPE_ID = New System.Windows.Forms.Label()
    Me.lblDESCRIPTION = New System.Windows.Forms.Label()
    Me.lblREFERENCE_ID = New System.Windows.Forms.Label()
    Me.lblLEVEL_ID = New System.Windows.Forms.Label()
    Me.lblSTART_DATE = New System.Windows.Forms.Label()
    Me.lblEND_DATE = New System.Windows.Forms.Label()
    Me.lblDECISION_DATE = New System.Windows.Forms.Label()
    Me.lblMAN_ID = New System.Windows.Forms.Label()
    Me.lblSTATUS_ID = New System.Windows.Forms.Label()
    Me.lblOUTCOME_ID = New System.Windows.Forms.Label()
    Me.dtpSTART_DATE = New GarraRia.DrarovikDate()
    Me.dtpEND_DATE = New GarraRia.DrarovikDate()
    Me.dtpDECISION_DATE = New GarraRia.DrarovikDate()
    Me.txtDESCRIPTION = New System.Windows.Forms.TextBox()
    Me.txtREFERENCE_ID = New System.Windows.Forms.TextBox()
    Me.cmdOK = New System.Windows.Forms.Button()
    Me.cmdClose = New System.Windows.Forms.Button()
    Me.txtOUTCOME_ID = New GarraRia.DrarovikXref()
    Me.txtSTATUS_ID = New GarraRia.DrarovikXref()
    Me.txtMAN_ID = New GarraRia.DrarovikXref()
    Me.txtLEVEL_ID = New GarraRia.DrarovikXref()
    Me.txtTYPE_ID = New GarraRia.DrarovikXref()
    Me.cmdBOTest = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'lblTYPE_ID
    '
    Me.lblTYPE_ID.AutoSize = True
    Me.lblTYPE_ID.Location = New System.Drawing.Point(24, 24)
    Me.lblTYPE_ID.Name = "lblTYPE_ID"
    Me.lblTYPE_ID.Size = New System.Drawing.Size(31, 13)
    Me.lblTYPE_ID.TabIndex = 0
    Me.lblTYPE_ID.Text = "Type"
    '
    'lblDESCRIPTION
    '
    Me.lblDESCRIPTION.AutoSize = True
    Me.lblDESCRIPTION.Location = New System.Drawing.Point(24, 56)
    Me.lblDESCRIPTION.Name = "lblDESCRIPTION"
    Me.lblDESCRIPTION.Size = New System.Drawing.Size(60, 13)
    Me.lblDESCRIPTION.TabIndex = 1
    Me.lblDESCRIPTION.Text = "Description"
    '
    'lblREFERENCE_ID
    '
    Me.lblREFERENCE_ID.AutoSize = True
    Me.lblREFERENCE_ID.Location = New System.Drawing.Point(24, 88)
    Me.lblREFERENCE_ID.Name = "lblREFERENCE_ID"
    Me.lblREFERENCE_ID.Size = New System.Drawing.Size(57, 13)
    Me.lblREFERENCE_ID.TabIndex = 2
    Me.lblREFERENCE_ID.Text = "Reference"
    '
    'lblLEVEL_ID
    '
    Me.lblLEVEL_ID.AutoSize = True
    Me.lblLEVEL_ID.Location = New System.Drawing.Point(24, 120)
    Me.lblLEVEL_ID.Name = "lblLEVEL_ID"
    Me.lblLEVEL_ID.Size = New System.Drawing.Size(32, 13)
    Me.lblLEVEL_ID.TabIndex = 3
    Me.lblLEVEL_ID.Text = "Level"
    '
    'lblSTART_DATE
    '
    Me.lblSTART_DATE.AutoSize = True
    Me.lblSTART_DATE.Location = New System.Drawing.Point(24, 152)
    Me.lblSTART_DATE.Name = "lblSTART_DATE"
    Me.lblSTART_DATE.Size = New System.Drawing.Size(57, 13)
    Me.lblSTART_DATE.TabIndex = 4
    Me.lblSTART_DATE.Text = "Start Date"
    '
    'lblEND_DATE
    '
    Me.lblEND_DATE.AutoSize = True
    Me.lblEND_DATE.Location = New System.Drawing.Point(24, 184)
    Me.lblEND_DATE.Name = "lblEND_DATE"
    Me.lblEND_DATE.Size = New System.Drawing.Size(51, 13)
    Me.lblEND_DATE.TabIndex = 5
    Me.lblEND_DATE.Text = "End Date"
    '
    'lblDECISION_DATE
    '
    Me.lblDECISION_DATE.AutoSize = True
    Me.lblDECISION_DATE.Location = New System.Drawing.Point(24, 216)
    Me.lblDECISION_DATE.Name = "lblDECISION_DATE"
    Me.lblDECISION_DATE.Size = New System.Drawing.Size(72, 13)
    Me.lblDECISION_DATE.TabIndex = 6
    Me.lblDECISION_DATE.Text = "Decision Date"
    '
    'lblMAN_ID
    '
    Me.lblMAN_ID.AutoSize = True
    Me.lblMAN_ID.Location = New System.Drawing.Point(24, 248)
    Me.lblMAN_ID.Name = "lblMAN_ID"
    Me.lblMAN_ID.Size = New System.Drawing.Size(49, 13)
    Me.lblMAN_ID.TabIndex = 7
    Me.lblMAN_ID.Text = "Manager"
    '
    'lblSTATUS_ID
    '
    Me.lblSTATUS_ID.AutoSize = True
    Me.lblSTATUS_ID.Location = New System.Drawing.Point(24, 280)
    Me.lblSTATUS_ID.Name = "lblSTATUS_ID"
    Me.lblSTATUS_ID.Size = New System.Drawing.Size(38, 13)
    Me.lblSTATUS_ID.TabIndex = 8
    Me.lblSTATUS_ID.Text = "Status"
    '
    'lblOUTCOME_ID
    '
    Me.lblOUTCOME_ID.AutoSize = True
    Me.lblOUTCOME_ID.Location = New System.Drawing.Point(24, 312)
    Me.lblOUTCOME_ID.Name = "lblOUTCOME_ID"
    Me.lblOUTCOME_ID.Size = New System.Drawing.Size(50, 13)
    Me.lblOUTCOME_ID.TabIndex = 9
    Me.lblOUTCOME_ID.Text = "Outcome"
    '
    'dtpSTART_DATE
    '
    Me.dtpSTART_DATE.Location = New System.Drawing.Point(129, 149)
    Me.dtpSTART_DATE.Name = "dtpSTART_DATE"
    Me.dtpSTART_DATE.Size = New System.Drawing.Size(63, 21)
    Me.dtpSTART_DATE.TabIndex = 15
    Me.dtpSTART_DATE.Tag = "PNLEMPGRV"
    '
    'dtpEND_DATE
    '
    Me.dtpEND_DATE.Location = New System.Drawing.Point(129, 181)
    Me.dtpEND_DATE.Name = "dtpEND_DATE"
    Me.dtpEND_DATE.Size = New System.Drawing.Size(63, 21)
    Me.dtpEND_DATE.TabIndex = 17
    Me.dtpEND_DATE.Tag = "PNLEMPGRV"
    '
    'dtpDECISION_DATE
    '
    Me.dtpDECISION_DATE.Location = New System.Drawing.Point(129, 213)
    Me.dtpDECISION_DATE.Name = "dtpDECISION_DATE"
    Me.dtpDECISION_DATE.Size = New System.Drawing.Size(63, 21)
    Me.dtpDECISION_DATE.TabIndex = 19
    Me.dtpDECISION_DATE.Tag = "PNLEMPGRV"
    '
    'txtDESCRIPTION
    '
    Me.txtDESCRIPTION.Location = New System.Drawing.Point(129, 53)
    Me.txtDESCRIPTION.MaxLength = 40
    Me.txtDESCRIPTION.Name = "txtDESCRIPTION"
    Me.txtDESCRIPTION.Size = New System.Drawing.Size(362, 21)
    Me.txtDESCRIPTION.TabIndex = 21
    Me.txtDESCRIPTION.Tag = "PNLEMPGRV"
    '
    'txtREFERENCE_ID
    '
    Me.txtREFERENCE_ID.Location = New System.Drawing.Point(129, 85)
    Me.txtREFERENCE_ID.MaxLength = 20
    Me.txtREFERENCE_ID.Name = "txtREFERENCE_ID"
    Me.txtREFERENCE_ID.Size = New System.Drawing.Size(164, 21)
    Me.txtREFERENCE_ID.TabIndex = 22
    Me.txtREFERENCE_ID.Tag = "PNLEMPGRV"
    '
    'cmdOK
    '
    Me.cmdOK.Location = New System.Drawing.Point(345, 342)
    Me.cmdOK.Name = "cmdOK"
    Me.cmdOK.Size = New System.Drawing.Size(70, 25)
    Me.cmdOK.TabIndex = 23
    Me.cmdOK.Text = "&OK"
    Me.cmdOK.UseVisualStyleBackColor = True
    '
    'cmdClose
    '
    Me.cmdClose.Location = New System.Drawing.Point(421, 342)
    Me.cmdClose.Name = "cmdClose"
    Me.cmdClose.Size = New System.Drawing.Size(70, 25)
    Me.cmdClose.TabIndex = 24
    Me.cmdClose.Text = "&Close"
    Me.cmdClose.UseVisualStyleBackColor = True
    '
    'txtOUTCOME_ID
    '
    Me.txtOUTCOME_ID.AutoSize = True
    Me.txtOUTCOME_ID.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtOUTCOME_ID.Entity = "PNLEMPGRV"
    Me.txtOUTCOME_ID.Field = "OUTCOME_ID"
    Me.txtOUTCOME_ID.IgnoreLeavers = False
    Me.txtOUTCOME_ID.Location = New System.Drawing.Point(129, 312)
    Me.txtOUTCOME_ID.Mode = Nothing
    Me.txtOUTCOME_ID.Name = "txtOUTCOME_ID"
    Me.txtOUTCOME_ID.Size = New System.Drawing.Size(364, 24)
    Me.txtOUTCOME_ID.TabIndex = 29
    Me.txtOUTCOME_ID.Tag = "PNLEMPGRV"
    Me.txtOUTCOME_ID.Where = Nothing
    Me.txtOUTCOME_ID.XRef = "PNLGRVOUT"
    '
    'txtSTATUS_ID
    '
    Me.txtSTATUS_ID.AutoSize = True
    Me.txtSTATUS_ID.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtSTATUS_ID.Entity = "PNLEMPGRV"
    Me.txtSTATUS_ID.Field = "STATUS_ID"
    Me.txtSTATUS_ID.IgnoreLeavers = False
    Me.txtSTATUS_ID.Location = New System.Drawing.Point(129, 280)
    Me.txtSTATUS_ID.Mode = Nothing
    Me.txtSTATUS_ID.Name = "txtSTATUS_ID"
    Me.txtSTATUS_ID.Size = New System.Drawing.Size(364, 24)
    Me.txtSTATUS_ID.TabIndex = 28
    Me.txtSTATUS_ID.Tag = "PNLEMPGRV"
    Me.txtSTATUS_ID.Where = Nothing
    Me.txtSTATUS_ID.XRef = "PNLGRVSTA"
    '
    'txtMAN_ID
    '
    Me.txtMAN_ID.AutoSize = True
    Me.txtMAN_ID.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtMAN_ID.Entity = "PNLEMPGRV"
    Me.txtMAN_ID.Field = "MAN_ID"
    Me.txtMAN_ID.IgnoreLeavers = False
    Me.txtMAN_ID.Location = New System.Drawing.Point(129, 248)
    Me.txtMAN_ID.Mode = Nothing
    Me.txtMAN_ID.Name = "txtMAN_ID"
    Me.txtMAN_ID.Size = New System.Drawing.Size(364, 24)
    Me.txtMAN_ID.TabIndex = 27
    Me.txtMAN_ID.Tag = "PNLEMPGRV"
    Me.txtMAN_ID.Where = Nothing
    Me.txtMAN_ID.XRef = "PNLMAN"
    '
    'txtLEVEL_ID
    '
    Me.txtLEVEL_ID.AutoSize = True
    Me.txtLEVEL_ID.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtLEVEL_ID.Entity = "PNLEMPGRV"
    Me.txtLEVEL_ID.Field = "LEVEL_ID"
    Me.txtLEVEL_ID.IgnoreLeavers = False
    Me.txtLEVEL_ID.Location = New System.Drawing.Point(129, 120)
    Me.txtLEVEL_ID.Mode = Nothing
    Me.txtLEVEL_ID.Name = "txtLEVEL_ID"
    Me.txtLEVEL_ID.Size = New System.Drawing.Size(364, 24)
    Me.txtLEVEL_ID.TabIndex = 26
    Me.txtLEVEL_ID.Tag = "PNLEMPGRV"
    Me.txtLEVEL_ID.Where = Nothing
    Me.txtLEVEL_ID.XRef = "PNLGRVLEV"
    '
    'txtTYPE_ID
    '
    Me.txtTYPE_ID.AutoSize = True
    Me.txtTYPE_ID.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.txtTYPE_ID.Entity = "PNLEMPGRV"
    Me.txtTYPE_ID.Field = "TYPE_ID"
    Me.txtTYPE_ID.IgnoreLeavers = False
    Me.txtTYPE_ID.Location = New System.Drawing.Point(129, 23)
    Me.txtTYPE_ID.Mode = Nothing
    Me.txtTYPE_ID.Name = "txtTYPE_ID"
    Me.txtTYPE_ID.Size = New System.Drawing.Size(364, 24)
    Me.txtTYPE_ID.TabIndex = 25
    Me.txtTYPE_ID.Tag = "PNLEMPGRV"
    Me.txtTYPE_ID.Where = Nothing
    Me.txtTYPE_ID.XRef = "PNLGRVTYP"
    '
    'cmdBOTest
    '
    Me.cmdBOTest.Location = New System.Drawing.Point(27, 342)
    Me.cmdBOTest.Name = "cmdBOTest"
    Me.cmdBOTest.Size = New System.Drawing.Size(70, 25)
    Me.cmdBOTest.TabIndex = 30
    Me.cmdBOTest.Text = "Report"
    Me.cmdBOTest.UseVisualStyleBackColor = True
    '
    'frmTest
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(508, 381)
    Me.Controls.Add(Me.cmdBOTest)
    Me.Controls.Add(Me.txtOUTCOME_ID)
    Me.Controls.Add(Me.txtSTATUS_ID)
    Me.Controls.Add(Me.txtMAN_ID)
    Me.Controls.Add(Me.txtLEVEL_ID)
    Me.Controls.Add(Me.txtTYPE_ID)
    Me.Controls.Add(Me.cmdClose)
    Me.Controls.Add(Me.cmdOK)
    Me.Controls.Add(Me.txtREFERENCE_ID)
    Me.Controls.Add(Me.txtDESCRIPTION)
    Me.Controls.Add(Me.dtpDECISION_DATE)
    Me.Controls.Add(Me.dtpEND_DATE)
    Me.Controls.Add(Me.dtpSTART_DATE)
    Me.Controls.Add(Me.lblOUTCOME_ID)
    Me.Controls.Add(Me.lblSTATUS_ID)
    Me.Controls.Add(Me.lblMAN_ID)
    Me.Controls.Add(Me.lblDECISION_DATE)
    Me.Controls.Add(Me.lblEND_DATE)
    Me.Controls.Add(Me.lblSTART_DATE)
    Me.Controls.Add(Me.lblLEVEL_ID)
    Me.Controls.Add(Me.lblREFERENCE_ID)
    Me.Controls.Add(Me.lblDESCRIPTION)
    Me.Controls.Add(Me.lblTYPE_ID)
    Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmTest"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Grievances"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents lblTYPE_ID As System.Windows.Forms.Label
  Friend WithEvents lblDESCRIPTION As System.Windows.Forms.Label
  Friend WithEvents lblREFERENCE_ID As System.Windows.Forms.Label
  Friend WithEvents lblLEVEL_ID As System.Windows.Forms.Label
  Friend WithEvents lblSTART_DATE As System.Windows.Forms.Label
  Friend WithEvents lblEND_DATE As System.Windows.Forms.Label
  Friend WithEvents lblDECISION_DATE As System.Windows.Forms.Label
  Friend WithEvents lblMAN_ID As System.Windows.Forms.Label
  Friend WithEvents lblSTATUS_ID As System.Windows.Forms.Label
  Friend WithEvents lblOUTCOME_ID As System.Windows.Forms.Label
  Friend WithEvents dtpSTART_DATE As GarraRia.DrarovikDate
  Friend WithEvents dtpEND_DATE As GarraRia.DrarovikDate
  Friend WithEvents dtpDECISION_DATE As GarraRia.DrarovikDate
  Friend WithEvents txtDESCRIPTION As System.Windows.Forms.TextBox
  Friend WithEvents txtREFERENCE_ID As System.Windows.Forms.TextBox
  Friend WithEvents cmdOK As System.Windows.Forms.Button
  Friend WithEvents cmdClose As System.Windows.Forms.Button
  Friend WithEvents txtTYPE_ID As GarraRia.DrarovikXref
  Friend WithEvents txtLEVEL_ID As GarraRia.DrarovikXref
  Friend WithEvents txtMAN_ID As GarraRia.DrarovikXref
  Friend WithEvents txtSTATUS_ID As GarraRia.DrarovikXref
  Friend WithEvents txtOUTCOME_ID As GarraRia.DrarovikXref
  Friend WithEvents cmdBOTest As System.Windows.Forms.Button


End Class
