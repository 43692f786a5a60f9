<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRegistry
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.dlgFiles = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboHESA_ID_FIELD = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblSIRSUBREF = New System.Windows.Forms.Label()
        Me.cboTO_FIELD = New System.Windows.Forms.ComboBox()
        Me.cboFROM_FIELD = New System.Windows.Forms.ComboBox()
        Me.cboDOB_FIELD = New System.Windows.Forms.ComboBox()
        Me.cboNAME_FIELD = New System.Windows.Forms.ComboBox()
        Me.cboRES_FIELD = New System.Windows.Forms.ComboBox()
        Me.dtpSIRENDDT = New GarraRia.DrarovikDate()
        Me.dtpSIRSTARTDT = New GarraRia.DrarovikDate()
        Me.txtDEF_CONSEQ = New System.Windows.Forms.TextBox()
        Me.lblDEF_CONSEQ = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblEmpField = New System.Windows.Forms.Label()
        Me.cmdTemplateLookup = New System.Windows.Forms.Button()
        Me.txtEMP_QUERY = New System.Windows.Forms.TextBox()
        Me.lblEmpQuery = New System.Windows.Forms.Label()
        Me.txtSIRSUBREF = New System.Windows.Forms.TextBox()
        Me.cbxSIRENTRAP = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtBR_VALUE = New System.Windows.Forms.TextBox()
        Me.cboBR_ITEM = New System.Windows.Forms.ComboBox()
        Me.cmdSQLLookup = New System.Windows.Forms.Button()
        Me.lblSQL = New System.Windows.Forms.Label()
        Me.txtSQL = New System.Windows.Forms.TextBox()
        Me.cboSIRFC = New System.Windows.Forms.ComboBox()
        Me.lblSIRFC = New System.Windows.Forms.Label()
        Me.lblUKPRN = New System.Windows.Forms.Label()
        Me.txtUKPRN = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.CausesValidation = False
        Me.cmdCancel.Location = New System.Drawing.Point(296, 520)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdCancel.TabIndex = 22
        Me.cmdCancel.Text = "&Close"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(220, 520)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(70, 25)
        Me.cmdOK.TabIndex = 21
        Me.cmdOK.Text = "&Save"
        '
        'dlgFiles
        '
        Me.dlgFiles.FileName = "OpenFileDialog1"
        '
        'cboHESA_ID_FIELD
        '
        Me.cboHESA_ID_FIELD.FormattingEnabled = True
        Me.cboHESA_ID_FIELD.Location = New System.Drawing.Point(188, 295)
        Me.cboHESA_ID_FIELD.Name = "cboHESA_ID_FIELD"
        Me.cboHESA_ID_FIELD.Size = New System.Drawing.Size(145, 21)
        Me.cboHESA_ID_FIELD.TabIndex = 13
        Me.cboHESA_ID_FIELD.Tag = "PNL"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 295)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 13)
        Me.Label2.TabIndex = 118
        Me.Label2.Text = "HESA Staff Identifier"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 143)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 13)
        Me.Label15.TabIndex = 115
        Me.Label15.Text = "Enter Annual Pay"
        Me.Label15.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 108)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(51, 13)
        Me.Label14.TabIndex = 114
        Me.Label14.Text = "End Date"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 81)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(57, 13)
        Me.Label13.TabIndex = 113
        Me.Label13.Text = "Start Date"
        '
        'lblSIRSUBREF
        '
        Me.lblSIRSUBREF.AutoSize = True
        Me.lblSIRSUBREF.Location = New System.Drawing.Point(12, 18)
        Me.lblSIRSUBREF.Name = "lblSIRSUBREF"
        Me.lblSIRSUBREF.Size = New System.Drawing.Size(95, 13)
        Me.lblSIRSUBREF.TabIndex = 112
        Me.lblSIRSUBREF.Text = "Institute Identifier"
        '
        'cboTO_FIELD
        '
        Me.cboTO_FIELD.FormattingEnabled = True
        Me.cboTO_FIELD.Location = New System.Drawing.Point(188, 403)
        Me.cboTO_FIELD.Name = "cboTO_FIELD"
        Me.cboTO_FIELD.Size = New System.Drawing.Size(145, 21)
        Me.cboTO_FIELD.TabIndex = 17
        Me.cboTO_FIELD.Tag = "PNL"
        '
        'cboFROM_FIELD
        '
        Me.cboFROM_FIELD.FormattingEnabled = True
        Me.cboFROM_FIELD.Location = New System.Drawing.Point(188, 376)
        Me.cboFROM_FIELD.Name = "cboFROM_FIELD"
        Me.cboFROM_FIELD.Size = New System.Drawing.Size(145, 21)
        Me.cboFROM_FIELD.TabIndex = 16
        Me.cboFROM_FIELD.Tag = "PNL"
        '
        'cboDOB_FIELD
        '
        Me.cboDOB_FIELD.FormattingEnabled = True
        Me.cboDOB_FIELD.Location = New System.Drawing.Point(188, 349)
        Me.cboDOB_FIELD.Name = "cboDOB_FIELD"
        Me.cboDOB_FIELD.Size = New System.Drawing.Size(145, 21)
        Me.cboDOB_FIELD.TabIndex = 15
        Me.cboDOB_FIELD.Tag = "PNL"
        '
        'cboNAME_FIELD
        '
        Me.cboNAME_FIELD.FormattingEnabled = True
        Me.cboNAME_FIELD.Location = New System.Drawing.Point(188, 322)
        Me.cboNAME_FIELD.Name = "cboNAME_FIELD"
        Me.cboNAME_FIELD.Size = New System.Drawing.Size(145, 21)
        Me.cboNAME_FIELD.TabIndex = 14
        Me.cboNAME_FIELD.Tag = "PNL"
        '
        'cboRES_FIELD
        '
        Me.cboRES_FIELD.FormattingEnabled = True
        Me.cboRES_FIELD.Location = New System.Drawing.Point(188, 268)
        Me.cboRES_FIELD.Name = "cboRES_FIELD"
        Me.cboRES_FIELD.Size = New System.Drawing.Size(145, 21)
        Me.cboRES_FIELD.TabIndex = 12
        Me.cboRES_FIELD.Tag = "PNL"
        '
        'dtpSIRENDDT
        '
        Me.dtpSIRENDDT.Location = New System.Drawing.Point(188, 108)
        Me.dtpSIRENDDT.Name = "dtpSIRENDDT"
        Me.dtpSIRENDDT.Size = New System.Drawing.Size(63, 21)
        Me.dtpSIRENDDT.TabIndex = 4
        Me.dtpSIRENDDT.Tag = "PNL"
        '
        'dtpSIRSTARTDT
        '
        Me.dtpSIRSTARTDT.Location = New System.Drawing.Point(188, 81)
        Me.dtpSIRSTARTDT.Name = "dtpSIRSTARTDT"
        Me.dtpSIRSTARTDT.Size = New System.Drawing.Size(63, 21)
        Me.dtpSIRSTARTDT.TabIndex = 2
        Me.dtpSIRSTARTDT.Tag = "PNL"
        '
        'txtDEF_CONSEQ
        '
        Me.txtDEF_CONSEQ.Location = New System.Drawing.Point(188, 430)
        Me.txtDEF_CONSEQ.MaxLength = 20
        Me.txtDEF_CONSEQ.Name = "txtDEF_CONSEQ"
        Me.txtDEF_CONSEQ.Size = New System.Drawing.Size(145, 21)
        Me.txtDEF_CONSEQ.TabIndex = 18
        Me.txtDEF_CONSEQ.Tag = "PNL"
        '
        'lblDEF_CONSEQ
        '
        Me.lblDEF_CONSEQ.AutoSize = True
        Me.lblDEF_CONSEQ.Location = New System.Drawing.Point(12, 433)
        Me.lblDEF_CONSEQ.Name = "lblDEF_CONSEQ"
        Me.lblDEF_CONSEQ.Size = New System.Drawing.Size(134, 13)
        Me.lblDEF_CONSEQ.TabIndex = 111
        Me.lblDEF_CONSEQ.Text = "Default Contract Identifier"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 403)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 13)
        Me.Label11.TabIndex = 109
        Me.Label11.Text = "Leave Date"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 376)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(57, 13)
        Me.Label10.TabIndex = 108
        Me.Label10.Text = "Start Date"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 349)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 13)
        Me.Label9.TabIndex = 107
        Me.Label9.Text = "Date of Birth"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 322)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 13)
        Me.Label8.TabIndex = 106
        Me.Label8.Text = "Name"
        '
        'lblEmpField
        '
        Me.lblEmpField.AutoSize = True
        Me.lblEmpField.Location = New System.Drawing.Point(12, 268)
        Me.lblEmpField.Name = "lblEmpField"
        Me.lblEmpField.Size = New System.Drawing.Size(106, 13)
        Me.lblEmpField.TabIndex = 105
        Me.lblEmpField.Text = "Employee Reference"
        '
        'cmdTemplateLookup
        '
        Me.cmdTemplateLookup.Location = New System.Drawing.Point(339, 241)
        Me.cmdTemplateLookup.Name = "cmdTemplateLookup"
        Me.cmdTemplateLookup.Size = New System.Drawing.Size(27, 21)
        Me.cmdTemplateLookup.TabIndex = 11
        Me.cmdTemplateLookup.Text = "..."
        Me.cmdTemplateLookup.UseVisualStyleBackColor = True
        '
        'txtEMP_QUERY
        '
        Me.txtEMP_QUERY.BackColor = System.Drawing.Color.White
        Me.txtEMP_QUERY.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtEMP_QUERY.Location = New System.Drawing.Point(188, 241)
        Me.txtEMP_QUERY.MaxLength = 40
        Me.txtEMP_QUERY.Name = "txtEMP_QUERY"
        Me.txtEMP_QUERY.ReadOnly = True
        Me.txtEMP_QUERY.Size = New System.Drawing.Size(145, 21)
        Me.txtEMP_QUERY.TabIndex = 10
        '
        'lblEmpQuery
        '
        Me.lblEmpQuery.AutoSize = True
        Me.lblEmpQuery.Location = New System.Drawing.Point(12, 241)
        Me.lblEmpQuery.Name = "lblEmpQuery"
        Me.lblEmpQuery.Size = New System.Drawing.Size(86, 13)
        Me.lblEmpQuery.TabIndex = 104
        Me.lblEmpQuery.Text = "Employee Query"
        '
        'txtSIRSUBREF
        '
        Me.txtSIRSUBREF.AcceptsReturn = True
        Me.txtSIRSUBREF.BackColor = System.Drawing.SystemColors.Window
        Me.txtSIRSUBREF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSIRSUBREF.Location = New System.Drawing.Point(188, 18)
        Me.txtSIRSUBREF.MaxLength = 4
        Me.txtSIRSUBREF.Name = "txtSIRSUBREF"
        Me.txtSIRSUBREF.Size = New System.Drawing.Size(41, 21)
        Me.txtSIRSUBREF.TabIndex = 0
        Me.txtSIRSUBREF.Tag = "PNL"
        '
        'cbxSIRENTRAP
        '
        Me.cbxSIRENTRAP.Location = New System.Drawing.Point(188, 143)
        Me.cbxSIRENTRAP.Name = "cbxSIRENTRAP"
        Me.cbxSIRENTRAP.Size = New System.Drawing.Size(13, 13)
        Me.cbxSIRENTRAP.TabIndex = 6
        Me.cbxSIRENTRAP.Tag = "PNL"
        Me.cbxSIRENTRAP.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 469)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 13)
        Me.Label1.TabIndex = 119
        Me.Label1.Text = "Template Check Field"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 496)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 13)
        Me.Label3.TabIndex = 120
        Me.Label3.Text = "Template Check Value"
        '
        'txtBR_VALUE
        '
        Me.txtBR_VALUE.Location = New System.Drawing.Point(188, 493)
        Me.txtBR_VALUE.Name = "txtBR_VALUE"
        Me.txtBR_VALUE.Size = New System.Drawing.Size(145, 21)
        Me.txtBR_VALUE.TabIndex = 20
        Me.txtBR_VALUE.Tag = "PNL"
        '
        'cboBR_ITEM
        '
        Me.cboBR_ITEM.FormattingEnabled = True
        Me.cboBR_ITEM.Location = New System.Drawing.Point(188, 466)
        Me.cboBR_ITEM.Name = "cboBR_ITEM"
        Me.cboBR_ITEM.Size = New System.Drawing.Size(145, 21)
        Me.cboBR_ITEM.TabIndex = 19
        Me.cboBR_ITEM.Tag = "PNL"
        '
        'cmdSQLLookup
        '
        Me.cmdSQLLookup.Location = New System.Drawing.Point(339, 214)
        Me.cmdSQLLookup.Name = "cmdSQLLookup"
        Me.cmdSQLLookup.Size = New System.Drawing.Size(27, 21)
        Me.cmdSQLLookup.TabIndex = 9
        Me.cmdSQLLookup.Text = "..."
        '
        'lblSQL
        '
        Me.lblSQL.AutoSize = True
        Me.lblSQL.Location = New System.Drawing.Point(12, 218)
        Me.lblSQL.Name = "lblSQL"
        Me.lblSQL.Size = New System.Drawing.Size(26, 13)
        Me.lblSQL.TabIndex = 123
        Me.lblSQL.Text = "SQL"
        '
        'txtSQL
        '
        Me.txtSQL.BackColor = System.Drawing.Color.White
        Me.txtSQL.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtSQL.Location = New System.Drawing.Point(188, 214)
        Me.txtSQL.Name = "txtSQL"
        Me.txtSQL.ReadOnly = True
        Me.txtSQL.Size = New System.Drawing.Size(145, 21)
        Me.txtSQL.TabIndex = 8
        '
        'cboSIRFC
        '
        Me.cboSIRFC.FormattingEnabled = True
        Me.cboSIRFC.Location = New System.Drawing.Point(188, 171)
        Me.cboSIRFC.Name = "cboSIRFC"
        Me.cboSIRFC.Size = New System.Drawing.Size(145, 21)
        Me.cboSIRFC.TabIndex = 7
        Me.cboSIRFC.Tag = "PNL"
        '
        'lblSIRFC
        '
        Me.lblSIRFC.AutoSize = True
        Me.lblSIRFC.Location = New System.Drawing.Point(12, 174)
        Me.lblSIRFC.Name = "lblSIRFC"
        Me.lblSIRFC.Size = New System.Drawing.Size(85, 13)
        Me.lblSIRFC.TabIndex = 125
        Me.lblSIRFC.Text = "English or Welsh"
        '
        'lblUKPRN
        '
        Me.lblUKPRN.AutoSize = True
        Me.lblUKPRN.Location = New System.Drawing.Point(12, 45)
        Me.lblUKPRN.Name = "lblUKPRN"
        Me.lblUKPRN.Size = New System.Drawing.Size(140, 13)
        Me.lblUKPRN.TabIndex = 127
        Me.lblUKPRN.Text = "Provider Reference Number"
        '
        'txtUKPRN
        '
        Me.txtUKPRN.AcceptsReturn = True
        Me.txtUKPRN.BackColor = System.Drawing.SystemColors.Window
        Me.txtUKPRN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUKPRN.Location = New System.Drawing.Point(188, 45)
        Me.txtUKPRN.MaxLength = 8
        Me.txtUKPRN.Name = "txtUKPRN"
        Me.txtUKPRN.Size = New System.Drawing.Size(63, 21)
        Me.txtUKPRN.TabIndex = 1
        Me.txtUKPRN.Tag = "PNL"
        '
        'frmRegistry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(379, 556)
        Me.Controls.Add(Me.lblUKPRN)
        Me.Controls.Add(Me.txtUKPRN)
        Me.Controls.Add(Me.cboSIRFC)
        Me.Controls.Add(Me.lblSIRFC)
        Me.Controls.Add(Me.cmdSQLLookup)
        Me.Controls.Add(Me.lblSQL)
        Me.Controls.Add(Me.txtSQL)
        Me.Controls.Add(Me.cboBR_ITEM)
        Me.Controls.Add(Me.txtBR_VALUE)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboHESA_ID_FIELD)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblSIRSUBREF)
        Me.Controls.Add(Me.cboTO_FIELD)
        Me.Controls.Add(Me.cboFROM_FIELD)
        Me.Controls.Add(Me.cboDOB_FIELD)
        Me.Controls.Add(Me.cboNAME_FIELD)
        Me.Controls.Add(Me.cboRES_FIELD)
        Me.Controls.Add(Me.dtpSIRENDDT)
        Me.Controls.Add(Me.dtpSIRSTARTDT)
        Me.Controls.Add(Me.txtDEF_CONSEQ)
        Me.Controls.Add(Me.lblDEF_CONSEQ)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblEmpField)
        Me.Controls.Add(Me.cmdTemplateLookup)
        Me.Controls.Add(Me.txtEMP_QUERY)
        Me.Controls.Add(Me.lblEmpQuery)
        Me.Controls.Add(Me.txtSIRSUBREF)
        Me.Controls.Add(Me.cbxSIRENTRAP)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegistry"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "System Definitions"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents cmdCancel As Button
    Public WithEvents cmdOK As Button
    Friend WithEvents dlgFiles As OpenFileDialog
    Public WithEvents ToolTip1 As ToolTip
    Friend WithEvents cboHESA_ID_FIELD As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents lblSIRSUBREF As Label
    Friend WithEvents cboTO_FIELD As ComboBox
    Friend WithEvents cboFROM_FIELD As ComboBox
    Friend WithEvents cboDOB_FIELD As ComboBox
    Friend WithEvents cboNAME_FIELD As ComboBox
    Friend WithEvents cboRES_FIELD As ComboBox
    Friend WithEvents dtpSIRENDDT As GarraRia.DrarovikDate
    Friend WithEvents dtpSIRSTARTDT As GarraRia.DrarovikDate
    Friend WithEvents txtDEF_CONSEQ As TextBox
    Friend WithEvents lblDEF_CONSEQ As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents lblEmpField As Label
    Friend WithEvents cmdTemplateLookup As Button
    Friend WithEvents txtEMP_QUERY As TextBox
    Friend WithEvents lblEmpQuery As Label
    Public WithEvents txtSIRSUBREF As TextBox
    Public WithEvents cbxSIRENTRAP As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtBR_VALUE As TextBox
    Friend WithEvents cboBR_ITEM As ComboBox
    Friend WithEvents cmdSQLLookup As Button
    Friend WithEvents lblSQL As Label
    Friend WithEvents txtSQL As TextBox
    Friend WithEvents cboSIRFC As ComboBox
    Friend WithEvents lblSIRFC As Label
    Friend WithEvents lblUKPRN As Label
    Public WithEvents txtUKPRN As TextBox
End Class
