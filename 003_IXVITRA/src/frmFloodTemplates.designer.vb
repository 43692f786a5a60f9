<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFloodTemplates
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
	'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabTemplate As System.Windows.Forms.TabPage
    Friend WithEvents cboCONTRACT_DATA_ITEM As System.Windows.Forms.ComboBox
    Friend WithEvents lblCONTRACT_DATA_ITEM As System.Windows.Forms.Label
    Friend WithEvents cboDEST_DATA_ITEM As System.Windows.Forms.ComboBox
    Friend WithEvents cboSOURCE_DATA_ITEM As System.Windows.Forms.ComboBox
    Friend WithEvents cboEMP_ID_DATA_ITEM As System.Windows.Forms.ComboBox
    Friend WithEvents cmdTemplateLookup As System.Windows.Forms.Button
    Friend WithEvents txtQUERY_ID As System.Windows.Forms.TextBox
    Friend WithEvents cbxDIRECT_TRANSFER As System.Windows.Forms.CheckBox
    Friend WithEvents lblDIRECT_TRANSFER As System.Windows.Forms.Label
    Friend WithEvents lblDEST_DATA_ITEM As System.Windows.Forms.Label
    Friend WithEvents cboRECORD_ID As System.Windows.Forms.ComboBox
    Friend WithEvents lblRECORD_ID As System.Windows.Forms.Label
    Friend WithEvents lblIDENTIFIER As System.Windows.Forms.Label
    Friend WithEvents lblSOURCE_DATA_ITEM As System.Windows.Forms.Label
    Friend WithEvents lblBROWSER As System.Windows.Forms.Label
    Public WithEvents lblDESCRIPTION As System.Windows.Forms.Label
    Public WithEvents lblCODE_ID As System.Windows.Forms.Label
    Public WithEvents txtDESCRIPTION As System.Windows.Forms.TextBox
    Public WithEvents txtCODE_ID As System.Windows.Forms.TextBox
    Friend WithEvents tabRules As System.Windows.Forms.TabPage
    Friend WithEvents fraFloodRules As System.Windows.Forms.Panel
    Friend WithEvents txtDEFALULT_DATA_ITEM As System.Windows.Forms.TextBox
    Friend WithEvents lblDEFAULT_DATA_ITEM As System.Windows.Forms.Label
    Friend WithEvents gexRules As Janus.Windows.GridEX.GridEX
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdNew As System.Windows.Forms.Button
    Public WithEvents cmdAmend As System.Windows.Forms.Button
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents lblImport As System.Windows.Forms.Label
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents dlgFiles As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblSQL As System.Windows.Forms.Label
    Friend WithEvents txtSQL As System.Windows.Forms.TextBox
    Friend WithEvents cmdSQL As System.Windows.Forms.Button
    Friend WithEvents objStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents objStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabTemplate = New System.Windows.Forms.TabPage
        Me.cmdSQL = New System.Windows.Forms.Button
        Me.lblSQL = New System.Windows.Forms.Label
        Me.txtSQL = New System.Windows.Forms.TextBox
        Me.cboCONTRACT_DATA_ITEM = New System.Windows.Forms.ComboBox
        Me.lblCONTRACT_DATA_ITEM = New System.Windows.Forms.Label
        Me.cboDEST_DATA_ITEM = New System.Windows.Forms.ComboBox
        Me.cboSOURCE_DATA_ITEM = New System.Windows.Forms.ComboBox
        Me.cboEMP_ID_DATA_ITEM = New System.Windows.Forms.ComboBox
        Me.cmdTemplateLookup = New System.Windows.Forms.Button
        Me.txtQUERY_ID = New System.Windows.Forms.TextBox
        Me.cbxDIRECT_TRANSFER = New System.Windows.Forms.CheckBox
        Me.lblDIRECT_TRANSFER = New System.Windows.Forms.Label
        Me.lblDEST_DATA_ITEM = New System.Windows.Forms.Label
        Me.cboRECORD_ID = New System.Windows.Forms.ComboBox
        Me.lblRECORD_ID = New System.Windows.Forms.Label
        Me.lblIDENTIFIER = New System.Windows.Forms.Label
        Me.lblSOURCE_DATA_ITEM = New System.Windows.Forms.Label
        Me.lblBROWSER = New System.Windows.Forms.Label
        Me.lblDESCRIPTION = New System.Windows.Forms.Label
        Me.lblCODE_ID = New System.Windows.Forms.Label
        Me.txtDESCRIPTION = New System.Windows.Forms.TextBox
        Me.txtCODE_ID = New System.Windows.Forms.TextBox
        Me.tabRules = New System.Windows.Forms.TabPage
        Me.fraFloodRules = New System.Windows.Forms.Panel
        Me.cmdImport = New System.Windows.Forms.Button
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.lblImport = New System.Windows.Forms.Label
        Me.txtDEFALULT_DATA_ITEM = New System.Windows.Forms.TextBox
        Me.lblDEFAULT_DATA_ITEM = New System.Windows.Forms.Label
        Me.gexRules = New Janus.Windows.GridEX.GridEX
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdAmend = New System.Windows.Forms.Button
        Me.dlgFiles = New System.Windows.Forms.OpenFileDialog
        Me.objStatus = New System.Windows.Forms.StatusStrip
        Me.objStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.tabMain.SuspendLayout()
        Me.tabTemplate.SuspendLayout()
        Me.tabRules.SuspendLayout()
        Me.fraFloodRules.SuspendLayout()
        CType(Me.gexRules, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.objStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(423, 434)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(70, 25)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "&Close"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(347, 434)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(70, 25)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&Save"
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabTemplate)
        Me.tabMain.Controls.Add(Me.tabRules)
        Me.tabMain.Location = New System.Drawing.Point(12, 12)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(481, 416)
        Me.tabMain.TabIndex = 0
        '
        'tabTemplate
        '
        Me.tabTemplate.Controls.Add(Me.cmdSQL)
        Me.tabTemplate.Controls.Add(Me.lblSQL)
        Me.tabTemplate.Controls.Add(Me.txtSQL)
        Me.tabTemplate.Controls.Add(Me.cboCONTRACT_DATA_ITEM)
        Me.tabTemplate.Controls.Add(Me.lblCONTRACT_DATA_ITEM)
        Me.tabTemplate.Controls.Add(Me.cboDEST_DATA_ITEM)
        Me.tabTemplate.Controls.Add(Me.cboSOURCE_DATA_ITEM)
        Me.tabTemplate.Controls.Add(Me.cboEMP_ID_DATA_ITEM)
        Me.tabTemplate.Controls.Add(Me.cmdTemplateLookup)
        Me.tabTemplate.Controls.Add(Me.txtQUERY_ID)
        Me.tabTemplate.Controls.Add(Me.cbxDIRECT_TRANSFER)
        Me.tabTemplate.Controls.Add(Me.lblDIRECT_TRANSFER)
        Me.tabTemplate.Controls.Add(Me.lblDEST_DATA_ITEM)
        Me.tabTemplate.Controls.Add(Me.cboRECORD_ID)
        Me.tabTemplate.Controls.Add(Me.lblRECORD_ID)
        Me.tabTemplate.Controls.Add(Me.lblIDENTIFIER)
        Me.tabTemplate.Controls.Add(Me.lblSOURCE_DATA_ITEM)
        Me.tabTemplate.Controls.Add(Me.lblBROWSER)
        Me.tabTemplate.Controls.Add(Me.lblDESCRIPTION)
        Me.tabTemplate.Controls.Add(Me.lblCODE_ID)
        Me.tabTemplate.Controls.Add(Me.txtDESCRIPTION)
        Me.tabTemplate.Controls.Add(Me.txtCODE_ID)
        Me.tabTemplate.Location = New System.Drawing.Point(4, 22)
        Me.tabTemplate.Name = "tabTemplate"
        Me.tabTemplate.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTemplate.Size = New System.Drawing.Size(473, 390)
        Me.tabTemplate.TabIndex = 0
        Me.tabTemplate.Text = "Flood Template"
        Me.tabTemplate.UseVisualStyleBackColor = True
        '
        'cmdSQL
        '
        Me.cmdSQL.Location = New System.Drawing.Point(333, 134)
        Me.cmdSQL.Name = "cmdSQL"
        Me.cmdSQL.Size = New System.Drawing.Size(27, 21)
        Me.cmdSQL.TabIndex = 4
        Me.cmdSQL.Text = "..."
        Me.cmdSQL.UseVisualStyleBackColor = True
        '
        'lblSQL
        '
        Me.lblSQL.AutoSize = True
        Me.lblSQL.Location = New System.Drawing.Point(43, 134)
        Me.lblSQL.Name = "lblSQL"
        Me.lblSQL.Size = New System.Drawing.Size(26, 13)
        Me.lblSQL.TabIndex = 108
        Me.lblSQL.Text = "SQL"
        '
        'txtSQL
        '
        Me.txtSQL.BackColor = System.Drawing.Color.White
        Me.txtSQL.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtSQL.Location = New System.Drawing.Point(182, 134)
        Me.txtSQL.Name = "txtSQL"
        Me.txtSQL.ReadOnly = True
        Me.txtSQL.Size = New System.Drawing.Size(145, 21)
        Me.txtSQL.TabIndex = 3
        '
        'cboCONTRACT_DATA_ITEM
        '
        Me.cboCONTRACT_DATA_ITEM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCONTRACT_DATA_ITEM.FormattingEnabled = True
        Me.cboCONTRACT_DATA_ITEM.Location = New System.Drawing.Point(182, 218)
        Me.cboCONTRACT_DATA_ITEM.Name = "cboCONTRACT_DATA_ITEM"
        Me.cboCONTRACT_DATA_ITEM.Size = New System.Drawing.Size(264, 21)
        Me.cboCONTRACT_DATA_ITEM.TabIndex = 8
        '
        'lblCONTRACT_DATA_ITEM
        '
        Me.lblCONTRACT_DATA_ITEM.AutoSize = True
        Me.lblCONTRACT_DATA_ITEM.Location = New System.Drawing.Point(43, 218)
        Me.lblCONTRACT_DATA_ITEM.Name = "lblCONTRACT_DATA_ITEM"
        Me.lblCONTRACT_DATA_ITEM.Size = New System.Drawing.Size(96, 13)
        Me.lblCONTRACT_DATA_ITEM.TabIndex = 106
        Me.lblCONTRACT_DATA_ITEM.Text = "Contract Identifier"
        '
        'cboDEST_DATA_ITEM
        '
        Me.cboDEST_DATA_ITEM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDEST_DATA_ITEM.FormattingEnabled = True
        Me.cboDEST_DATA_ITEM.Location = New System.Drawing.Point(183, 287)
        Me.cboDEST_DATA_ITEM.Name = "cboDEST_DATA_ITEM"
        Me.cboDEST_DATA_ITEM.Size = New System.Drawing.Size(264, 21)
        Me.cboDEST_DATA_ITEM.TabIndex = 10
        '
        'cboSOURCE_DATA_ITEM
        '
        Me.cboSOURCE_DATA_ITEM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSOURCE_DATA_ITEM.FormattingEnabled = True
        Me.cboSOURCE_DATA_ITEM.Location = New System.Drawing.Point(183, 260)
        Me.cboSOURCE_DATA_ITEM.Name = "cboSOURCE_DATA_ITEM"
        Me.cboSOURCE_DATA_ITEM.Size = New System.Drawing.Size(264, 21)
        Me.cboSOURCE_DATA_ITEM.TabIndex = 9
        '
        'cboEMP_ID_DATA_ITEM
        '
        Me.cboEMP_ID_DATA_ITEM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEMP_ID_DATA_ITEM.FormattingEnabled = True
        Me.cboEMP_ID_DATA_ITEM.Location = New System.Drawing.Point(182, 191)
        Me.cboEMP_ID_DATA_ITEM.Name = "cboEMP_ID_DATA_ITEM"
        Me.cboEMP_ID_DATA_ITEM.Size = New System.Drawing.Size(264, 21)
        Me.cboEMP_ID_DATA_ITEM.TabIndex = 7
        '
        'cmdTemplateLookup
        '
        Me.cmdTemplateLookup.Location = New System.Drawing.Point(333, 161)
        Me.cmdTemplateLookup.Name = "cmdTemplateLookup"
        Me.cmdTemplateLookup.Size = New System.Drawing.Size(27, 21)
        Me.cmdTemplateLookup.TabIndex = 6
        Me.cmdTemplateLookup.Text = "..."
        '
        'txtQUERY_ID
        '
        Me.txtQUERY_ID.BackColor = System.Drawing.Color.White
        Me.txtQUERY_ID.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtQUERY_ID.Location = New System.Drawing.Point(182, 161)
        Me.txtQUERY_ID.MaxLength = 40
        Me.txtQUERY_ID.Name = "txtQUERY_ID"
        Me.txtQUERY_ID.ReadOnly = True
        Me.txtQUERY_ID.Size = New System.Drawing.Size(145, 21)
        Me.txtQUERY_ID.TabIndex = 5
        '
        'cbxDIRECT_TRANSFER
        '
        Me.cbxDIRECT_TRANSFER.AutoSize = True
        Me.cbxDIRECT_TRANSFER.Location = New System.Drawing.Point(183, 338)
        Me.cbxDIRECT_TRANSFER.Name = "cbxDIRECT_TRANSFER"
        Me.cbxDIRECT_TRANSFER.Size = New System.Drawing.Size(15, 14)
        Me.cbxDIRECT_TRANSFER.TabIndex = 11
        '
        'lblDIRECT_TRANSFER
        '
        Me.lblDIRECT_TRANSFER.AutoSize = True
        Me.lblDIRECT_TRANSFER.Location = New System.Drawing.Point(43, 338)
        Me.lblDIRECT_TRANSFER.Name = "lblDIRECT_TRANSFER"
        Me.lblDIRECT_TRANSFER.Size = New System.Drawing.Size(79, 13)
        Me.lblDIRECT_TRANSFER.TabIndex = 105
        Me.lblDIRECT_TRANSFER.Text = "Direct Transfer"
        '
        'lblDEST_DATA_ITEM
        '
        Me.lblDEST_DATA_ITEM.AutoSize = True
        Me.lblDEST_DATA_ITEM.Location = New System.Drawing.Point(43, 287)
        Me.lblDEST_DATA_ITEM.Name = "lblDEST_DATA_ITEM"
        Me.lblDEST_DATA_ITEM.Size = New System.Drawing.Size(112, 13)
        Me.lblDEST_DATA_ITEM.TabIndex = 104
        Me.lblDEST_DATA_ITEM.Text = "Destination Data Item"
        '
        'cboRECORD_ID
        '
        Me.cboRECORD_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRECORD_ID.FormattingEnabled = True
        Me.cboRECORD_ID.Location = New System.Drawing.Point(182, 93)
        Me.cboRECORD_ID.Name = "cboRECORD_ID"
        Me.cboRECORD_ID.Size = New System.Drawing.Size(265, 21)
        Me.cboRECORD_ID.TabIndex = 2
        '
        'lblRECORD_ID
        '
        Me.lblRECORD_ID.AutoSize = True
        Me.lblRECORD_ID.Location = New System.Drawing.Point(43, 93)
        Me.lblRECORD_ID.Name = "lblRECORD_ID"
        Me.lblRECORD_ID.Size = New System.Drawing.Size(41, 13)
        Me.lblRECORD_ID.TabIndex = 103
        Me.lblRECORD_ID.Text = "Record"
        '
        'lblIDENTIFIER
        '
        Me.lblIDENTIFIER.AutoSize = True
        Me.lblIDENTIFIER.Location = New System.Drawing.Point(43, 191)
        Me.lblIDENTIFIER.Name = "lblIDENTIFIER"
        Me.lblIDENTIFIER.Size = New System.Drawing.Size(106, 13)
        Me.lblIDENTIFIER.TabIndex = 102
        Me.lblIDENTIFIER.Text = "Employee Reference"
        '
        'lblSOURCE_DATA_ITEM
        '
        Me.lblSOURCE_DATA_ITEM.AutoSize = True
        Me.lblSOURCE_DATA_ITEM.Location = New System.Drawing.Point(43, 260)
        Me.lblSOURCE_DATA_ITEM.Name = "lblSOURCE_DATA_ITEM"
        Me.lblSOURCE_DATA_ITEM.Size = New System.Drawing.Size(91, 13)
        Me.lblSOURCE_DATA_ITEM.TabIndex = 101
        Me.lblSOURCE_DATA_ITEM.Text = "Source Data Item"
        '
        'lblBROWSER
        '
        Me.lblBROWSER.AutoSize = True
        Me.lblBROWSER.Location = New System.Drawing.Point(43, 164)
        Me.lblBROWSER.Name = "lblBROWSER"
        Me.lblBROWSER.Size = New System.Drawing.Size(46, 13)
        Me.lblBROWSER.TabIndex = 100
        Me.lblBROWSER.Text = "Browser"
        '
        'lblDESCRIPTION
        '
        Me.lblDESCRIPTION.AutoSize = True
        Me.lblDESCRIPTION.Location = New System.Drawing.Point(43, 58)
        Me.lblDESCRIPTION.Name = "lblDESCRIPTION"
        Me.lblDESCRIPTION.Size = New System.Drawing.Size(60, 13)
        Me.lblDESCRIPTION.TabIndex = 99
        Me.lblDESCRIPTION.Text = "Description"
        '
        'lblCODE_ID
        '
        Me.lblCODE_ID.AutoSize = True
        Me.lblCODE_ID.Location = New System.Drawing.Point(43, 32)
        Me.lblCODE_ID.Name = "lblCODE_ID"
        Me.lblCODE_ID.Size = New System.Drawing.Size(32, 13)
        Me.lblCODE_ID.TabIndex = 98
        Me.lblCODE_ID.Text = "Code"
        '
        'txtDESCRIPTION
        '
        Me.txtDESCRIPTION.AcceptsReturn = True
        Me.txtDESCRIPTION.Location = New System.Drawing.Point(182, 56)
        Me.txtDESCRIPTION.MaxLength = 40
        Me.txtDESCRIPTION.Name = "txtDESCRIPTION"
        Me.txtDESCRIPTION.Size = New System.Drawing.Size(265, 21)
        Me.txtDESCRIPTION.TabIndex = 1
        '
        'txtCODE_ID
        '
        Me.txtCODE_ID.AcceptsReturn = True
        Me.txtCODE_ID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCODE_ID.Location = New System.Drawing.Point(182, 29)
        Me.txtCODE_ID.MaxLength = 10
        Me.txtCODE_ID.Name = "txtCODE_ID"
        Me.txtCODE_ID.Size = New System.Drawing.Size(61, 21)
        Me.txtCODE_ID.TabIndex = 0
        '
        'tabRules
        '
        Me.tabRules.Controls.Add(Me.fraFloodRules)
        Me.tabRules.Location = New System.Drawing.Point(4, 22)
        Me.tabRules.Name = "tabRules"
        Me.tabRules.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRules.Size = New System.Drawing.Size(473, 390)
        Me.tabRules.TabIndex = 1
        Me.tabRules.Text = "Flood Rules"
        Me.tabRules.UseVisualStyleBackColor = True
        '
        'fraFloodRules
        '
        Me.fraFloodRules.Controls.Add(Me.cmdImport)
        Me.fraFloodRules.Controls.Add(Me.cmdBrowse)
        Me.fraFloodRules.Controls.Add(Me.txtPath)
        Me.fraFloodRules.Controls.Add(Me.lblImport)
        Me.fraFloodRules.Controls.Add(Me.txtDEFALULT_DATA_ITEM)
        Me.fraFloodRules.Controls.Add(Me.lblDEFAULT_DATA_ITEM)
        Me.fraFloodRules.Controls.Add(Me.gexRules)
        Me.fraFloodRules.Controls.Add(Me.cmdDelete)
        Me.fraFloodRules.Controls.Add(Me.cmdNew)
        Me.fraFloodRules.Controls.Add(Me.cmdAmend)
        Me.fraFloodRules.Location = New System.Drawing.Point(6, 6)
        Me.fraFloodRules.Name = "fraFloodRules"
        Me.fraFloodRules.Size = New System.Drawing.Size(464, 384)
        Me.fraFloodRules.TabIndex = 71
        '
        'cmdImport
        '
        Me.cmdImport.Location = New System.Drawing.Point(391, 349)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(70, 25)
        Me.cmdImport.TabIndex = 20
        Me.cmdImport.Text = "Import"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(358, 353)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(27, 21)
        Me.cmdBrowse.TabIndex = 19
        Me.cmdBrowse.Text = "..."
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(86, 353)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.ReadOnly = True
        Me.txtPath.Size = New System.Drawing.Size(266, 21)
        Me.txtPath.TabIndex = 62
        '
        'lblImport
        '
        Me.lblImport.AutoSize = True
        Me.lblImport.Location = New System.Drawing.Point(0, 356)
        Me.lblImport.Name = "lblImport"
        Me.lblImport.Size = New System.Drawing.Size(39, 13)
        Me.lblImport.TabIndex = 61
        Me.lblImport.Text = "Import"
        '
        'txtDEFALULT_DATA_ITEM
        '
        Me.txtDEFALULT_DATA_ITEM.Location = New System.Drawing.Point(86, 326)
        Me.txtDEFALULT_DATA_ITEM.Name = "txtDEFALULT_DATA_ITEM"
        Me.txtDEFALULT_DATA_ITEM.Size = New System.Drawing.Size(299, 21)
        Me.txtDEFALULT_DATA_ITEM.TabIndex = 18
        '
        'lblDEFAULT_DATA_ITEM
        '
        Me.lblDEFAULT_DATA_ITEM.AutoSize = True
        Me.lblDEFAULT_DATA_ITEM.Location = New System.Drawing.Point(0, 329)
        Me.lblDEFAULT_DATA_ITEM.Name = "lblDEFAULT_DATA_ITEM"
        Me.lblDEFAULT_DATA_ITEM.Size = New System.Drawing.Size(71, 13)
        Me.lblDEFAULT_DATA_ITEM.TabIndex = 60
        Me.lblDEFAULT_DATA_ITEM.Text = "Default Value"
        '
        'gexRules
        '
        Me.gexRules.Location = New System.Drawing.Point(3, 3)
        Me.gexRules.Name = "gexRules"
        Me.gexRules.Size = New System.Drawing.Size(382, 317)
        Me.gexRules.TabIndex = 14
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(391, 65)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(70, 25)
        Me.cmdDelete.TabIndex = 17
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(391, 3)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(70, 25)
        Me.cmdNew.TabIndex = 15
        Me.cmdNew.Text = "&New"
        '
        'cmdAmend
        '
        Me.cmdAmend.Location = New System.Drawing.Point(391, 34)
        Me.cmdAmend.Name = "cmdAmend"
        Me.cmdAmend.Size = New System.Drawing.Size(70, 25)
        Me.cmdAmend.TabIndex = 16
        Me.cmdAmend.Text = "&Edit"
        '
        'dlgFiles
        '
        Me.dlgFiles.FileName = "OpenFileDialog1"
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objStatusLabel})
        Me.objStatus.Location = New System.Drawing.Point(0, 462)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(505, 22)
        Me.objStatus.SizingGrip = False
        Me.objStatus.TabIndex = 73
        Me.objStatus.Text = "StatusStrip1"
        '
        'objStatusLabel
        '
        Me.objStatusLabel.Name = "objStatusLabel"
        Me.objStatusLabel.Size = New System.Drawing.Size(132, 17)
        Me.objStatusLabel.Text = "ToolStripStatusLabel1"
        '
        'frmFloodTemplates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(505, 484)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFloodTemplates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Flood Templates"
        Me.tabMain.ResumeLayout(False)
        Me.tabTemplate.ResumeLayout(False)
        Me.tabTemplate.PerformLayout()
        Me.tabRules.ResumeLayout(False)
        Me.fraFloodRules.ResumeLayout(False)
        Me.fraFloodRules.PerformLayout()
        CType(Me.gexRules, System.ComponentModel.ISupportInitialize).EndInit()
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
#End Region 
End Class
