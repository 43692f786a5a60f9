Imports Infragistics.Win.UltraWinExplorerBar
Imports GarraRia.HRGlobalVariables

Partial Class frmAccidentRecord
    Inherits GarraRia.frmDrarovikMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Group1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim Group2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim Group3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim Group4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim Group5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim Group6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim Group7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim Group8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccidentRecord))
        Me.UltraExplorerBarContainerControl1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.txtNAME = New GarraRia.DrarovikTextBox()
        Me.txtEMAIL = New GarraRia.DrarovikTextBox()
        Me.txtALT_TEL_NO = New GarraRia.DrarovikTextBox()
        Me.txtTEL_NO = New GarraRia.DrarovikTextBox()
        Me.txtpcode = New GarraRia.DrarovikTextBox()
        Me.txtadd5 = New GarraRia.DrarovikTextBox()
        Me.txtadd4 = New GarraRia.DrarovikTextBox()
        Me.txtadd3 = New GarraRia.DrarovikTextBox()
        Me.txtadd2 = New GarraRia.DrarovikTextBox()
        Me.txtadd1 = New GarraRia.DrarovikTextBox()
        Me.dtpDATE_BIRTH = New GarraRia.DrarovikDate()
        Me.txtSTUDENT_ID = New GarraRia.DrarovikXref()
        Me.txtEMP_ID = New GarraRia.DrarovikXref()
        Me.lblWHO_EMP_ID = New System.Windows.Forms.Label()
        Me.lblWHO_ADDRESS = New System.Windows.Forms.Label()
        Me.lblWHO_POST_CODE = New System.Windows.Forms.Label()
        Me.lblWHO_NAME = New System.Windows.Forms.Label()
        Me.lblTEL_NO = New System.Windows.Forms.Label()
        Me.lblDATE_BIRTH = New System.Windows.Forms.Label()
        Me.lblALT_TEL_NO = New System.Windows.Forms.Label()
        Me.lblEMAIL = New System.Windows.Forms.Label()
        Me.lblWHO_ID = New System.Windows.Forms.Label()
        Me.cboWHO_ID = New System.Windows.Forms.ComboBox()
        Me.UltraExplorerBarContainerControl2 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.cboPROCESS_ID = New System.Windows.Forms.ComboBox()
        Me.cboDEPT_ID = New System.Windows.Forms.ComboBox()
        Me.cboLOC_ID = New System.Windows.Forms.ComboBox()
        Me.cboCONT_CAUSE_ID = New System.Windows.Forms.ComboBox()
        Me.cboCAUSE_ID = New System.Windows.Forms.ComboBox()
        Me.cboINJURY_ID = New System.Windows.Forms.ComboBox()
        Me.cboINC_TYPE_ID = New System.Windows.Forms.ComboBox()
        Me.txtINC_TIME = New System.Windows.Forms.MaskedTextBox()
        Me.lblCONT_CAUSE_ID = New System.Windows.Forms.Label()
        Me.lblCAUSE_ID = New System.Windows.Forms.Label()
        Me.lblDEPT_ID = New System.Windows.Forms.Label()
        Me.lblINJURY_ID = New System.Windows.Forms.Label()
        Me.lblINC_TYPE_ID = New System.Windows.Forms.Label()
        Me.lblPROCESS_ID = New System.Windows.Forms.Label()
        Me.lblLOC_ID = New System.Windows.Forms.Label()
        Me.lblINC_DATE = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tstMain = New System.Windows.Forms.ToolStrip()
        Me.cmdNew = New System.Windows.Forms.ToolStripButton()
        Me.cmdDelete = New System.Windows.Forms.ToolStripButton()
        Me.txtREFERENCE_ID = New GarraRia.DrarovikTextBox()
        Me.dtpINC_DATE = New GarraRia.DrarovikDate()
        Me.lstBODY_PART_ID = New System.Windows.Forms.ListBox()
        Me.cboBODY_PART_ID = New System.Windows.Forms.ComboBox()
        Me.lblBODY_PARTS = New System.Windows.Forms.Label()
        Me.cboSUBSTANCE_ID = New System.Windows.Forms.ComboBox()
        Me.cbxSubstance = New System.Windows.Forms.CheckBox()
        Me.lblSUB_INV = New System.Windows.Forms.Label()
        Me.lblREFERENCE_ID = New System.Windows.Forms.Label()
        Me.UltraExplorerBarContainerControl3 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.txtACC_NOTE_ID = New System.Windows.Forms.TextBox()
        Me.txtVISITOR_TEXT = New GarraRia.DrarovikTextBox()
        Me.txtabsent_days = New GarraRia.DrarovikTextBox()
        Me.dtpREVIEW_DATE = New GarraRia.DrarovikDate()
        Me.dtphosp_treated_date = New GarraRia.DrarovikDate()
        Me.dtphosp_att_date = New GarraRia.DrarovikDate()
        Me.dtphosp_referred_date = New GarraRia.DrarovikDate()
        Me.dtpreturn_to_work = New GarraRia.DrarovikDate()
        Me.dtpf2508_sent = New GarraRia.DrarovikDate()
        Me.dtpean_tele_date = New GarraRia.DrarovikDate()
        Me.cboins_claim_id = New System.Windows.Forms.ComboBox()
        Me.cboinc_cat_id = New System.Windows.Forms.ComboBox()
        Me.cboSEVERITY_ID = New System.Windows.Forms.ComboBox()
        Me.cbxhosp_treated_yn = New System.Windows.Forms.CheckBox()
        Me.cbxhosp_att_yn = New System.Windows.Forms.CheckBox()
        Me.cbxhosp_referred_yn = New System.Windows.Forms.CheckBox()
        Me.lblhosp_referred_date = New System.Windows.Forms.Label()
        Me.lblhosp_att_date = New System.Windows.Forms.Label()
        Me.lblhosp_treated_date = New System.Windows.Forms.Label()
        Me.lblHOSP_DET_FRAME = New System.Windows.Forms.Label()
        Me.cmdACC_NOTE_ID = New System.Windows.Forms.Button()
        Me.lblACC_NOTE_ID = New System.Windows.Forms.Label()
        Me.cbxabsent_yn = New System.Windows.Forms.CheckBox()
        Me.lblRETURN_TO_WORK = New System.Windows.Forms.Label()
        Me.lblabsent_days = New System.Windows.Forms.Label()
        Me.lblABS_DET_FRAME = New System.Windows.Forms.Label()
        Me.txtEAN_TELE_TIME = New System.Windows.Forms.MaskedTextBox()
        Me.lblF2508_SENT = New System.Windows.Forms.Label()
        Me.lblean_tele_date = New System.Windows.Forms.Label()
        Me.lblENF_AUTH_NOT_FRAME = New System.Windows.Forms.Label()
        Me.lblREVIEW_DATE = New System.Windows.Forms.Label()
        Me.lblINC_CAT_ID = New System.Windows.Forms.Label()
        Me.lblins_claim_id = New System.Windows.Forms.Label()
        Me.lblSEVERITY_ID = New System.Windows.Forms.Label()
        Me.lblVISITOR_TEXT = New System.Windows.Forms.Label()
        Me.UltraExplorerBarContainerControl4 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.txtDIS_NOTE_ID = New System.Windows.Forms.TextBox()
        Me.txtDOC_PCODE = New GarraRia.DrarovikTextBox()
        Me.txtDOC_ADD_5 = New GarraRia.DrarovikTextBox()
        Me.txtDOC_ADD_4 = New GarraRia.DrarovikTextBox()
        Me.txtDOC_ADD_3 = New GarraRia.DrarovikTextBox()
        Me.txtDOC_ADD_2 = New GarraRia.DrarovikTextBox()
        Me.txtDOC_ADD_1 = New GarraRia.DrarovikTextBox()
        Me.txtDOC_NAME = New GarraRia.DrarovikTextBox()
        Me.txtALT_BUS_TYPE = New GarraRia.DrarovikTextBox()
        Me.txtWORK_PCODE = New GarraRia.DrarovikTextBox()
        Me.txtWORK_ADD_5 = New GarraRia.DrarovikTextBox()
        Me.txtWORK_ADD_4 = New GarraRia.DrarovikTextBox()
        Me.txtWORK_ADD_3 = New GarraRia.DrarovikTextBox()
        Me.txtWORK_ADD_2 = New GarraRia.DrarovikTextBox()
        Me.txtWORK_ADD_1 = New GarraRia.DrarovikTextBox()
        Me.dtpDIS_DATE_DIAG = New GarraRia.DrarovikDate()
        Me.ddlEMP_TYPE = New System.Windows.Forms.ComboBox()
        Me.txtDIS_ID = New GarraRia.DrarovikXref()
        Me.ddlSEX_ID = New System.Windows.Forms.ComboBox()
        Me.cmdDIS_NOTE_ID = New System.Windows.Forms.Button()
        Me.lblALT_ADD_ID = New System.Windows.Forms.Label()
        Me.lblWORK_PCODE = New System.Windows.Forms.Label()
        Me.lblALT_BUS_TYPE = New System.Windows.Forms.Label()
        Me.lblSEX_ID = New System.Windows.Forms.Label()
        Me.lblDIS_ID = New System.Windows.Forms.Label()
        Me.lblDIS_DATE_DIAG = New System.Windows.Forms.Label()
        Me.lblDIS_DOC_NAME = New System.Windows.Forms.Label()
        Me.lblDIS_DOC_ADD_ID = New System.Windows.Forms.Label()
        Me.lblDOC_PCODE = New System.Windows.Forms.Label()
        Me.lblDIS_NOTE_ID = New System.Windows.Forms.Label()
        Me.lblCAP_1 = New System.Windows.Forms.Label()
        Me.lblCAP_2 = New System.Windows.Forms.Label()
        Me.lblEMP_TYPE = New System.Windows.Forms.Label()
        Me.UltraExplorerBarContainerControl5 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.txtREP_EMAIL = New GarraRia.DrarovikTextBox()
        Me.txtREP_ALT_TEL_NO = New GarraRia.DrarovikTextBox()
        Me.txtPHONE_HOME = New GarraRia.DrarovikTextBox()
        Me.txtPOST_CODE = New GarraRia.DrarovikTextBox()
        Me.txtadd_5 = New GarraRia.DrarovikTextBox()
        Me.txtadd_4 = New GarraRia.DrarovikTextBox()
        Me.txtadd_3 = New GarraRia.DrarovikTextBox()
        Me.txtadd_2 = New GarraRia.DrarovikTextBox()
        Me.txtadd_1 = New GarraRia.DrarovikTextBox()
        Me.txtreported_by = New GarraRia.DrarovikTextBox()
        Me.dtpreported_date = New GarraRia.DrarovikDate()
        Me.txtREPORTED_EMP_ID = New GarraRia.DrarovikXref()
        Me.lblreported_date = New System.Windows.Forms.Label()
        Me.lblreported_by = New System.Windows.Forms.Label()
        Me.lblACC_ADD_ID = New System.Windows.Forms.Label()
        Me.lblPOST_CODE = New System.Windows.Forms.Label()
        Me.lblPHONE_HOME = New System.Windows.Forms.Label()
        Me.lblreported_emp_id = New System.Windows.Forms.Label()
        Me.lblREP_ALT_TEL_NO = New System.Windows.Forms.Label()
        Me.lblREP_EMAIL = New System.Windows.Forms.Label()
        Me.UltraExplorerBarContainerControl6 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.CostGridButtons = New GarraRia.DrarovikGridButtons()
        Me.gexCost = New Janus.Windows.GridEX.GridEX()
        Me.UltraExplorerBarContainerControl7 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.ActionGridButtons = New GarraRia.DrarovikGridButtons()
        Me.gexAction = New Janus.Windows.GridEX.GridEX()
        Me.UltraExplorerBarContainerControl8 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.WitnessGridButtons = New GarraRia.DrarovikGridButtons()
        Me.gexWitness = New Janus.Windows.GridEX.GridEX()
        CType(Me.ControlGroups, ComponentModel.ISupportInitialize).BeginInit()
        Me.ControlGroups.SuspendLayout()
        Me.UltraExplorerBarContainerControl1.SuspendLayout()
        Me.UltraExplorerBarContainerControl2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tstMain.SuspendLayout()
        Me.UltraExplorerBarContainerControl3.SuspendLayout()
        Me.UltraExplorerBarContainerControl4.SuspendLayout()
        Me.UltraExplorerBarContainerControl5.SuspendLayout()
        Me.UltraExplorerBarContainerControl6.SuspendLayout()
        CType(Me.gexCost, ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBarContainerControl7.SuspendLayout()
        CType(Me.gexAction, ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBarContainerControl8.SuspendLayout()
        CType(Me.gexWitness, ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ControlGroups
        '
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl1)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl2)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl3)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl4)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl5)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl6)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl7)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl8)
        Group1.Container = Me.UltraExplorerBarContainerControl1
        Group1.Expanded = False
        Group1.Settings.ContainerHeight = 216
        Group1.Text = "Who"
        Group2.Container = Me.UltraExplorerBarContainerControl2
        Group2.Settings.ContainerHeight = 240
        Group2.Text = "Incident Details 1"
        Group3.Container = Me.UltraExplorerBarContainerControl3
        Group3.Settings.ContainerHeight = 287
        Group3.Text = "Incident Details 2"
        Group4.Container = Me.UltraExplorerBarContainerControl4
        Group4.Settings.ContainerHeight = 322
        Group4.Text = "Disease Details"
        Group5.Container = Me.UltraExplorerBarContainerControl5
        Group5.Settings.ContainerHeight = 215
        Group5.Text = "Reported By"
        Group6.Container = Me.UltraExplorerBarContainerControl6
        Group6.Settings.ContainerHeight = 185
        Group6.Text = "Costs"
        Group7.Container = Me.UltraExplorerBarContainerControl7
        Group7.Settings.ContainerHeight = 185
        Group7.Text = "Actions"
        Group8.Container = Me.UltraExplorerBarContainerControl8
        Group8.Settings.ContainerHeight = 185
        Group8.Text = "Witnesses"
        Me.ControlGroups.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {Group1, Group2, Group3, Group4, Group5, Group6, Group7, Group8})
        Me.ControlGroups.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.ControlContainer
        Me.ControlGroups.ItemSettings.ForceSerialization = True
        Me.ControlGroups.Margins.ForceSerialization = True
        Me.ControlGroups.Size = New System.Drawing.Size(939, 507)
        '
        'UltraExplorerBarContainerControl1
        '
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtNAME)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtEMAIL)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtALT_TEL_NO)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtTEL_NO)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtpcode)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtadd5)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtadd4)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtadd3)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtadd2)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtadd1)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.dtpDATE_BIRTH)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtSTUDENT_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtEMP_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblWHO_EMP_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblWHO_ADDRESS)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblWHO_POST_CODE)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblWHO_NAME)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblTEL_NO)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblDATE_BIRTH)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblALT_TEL_NO)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblEMAIL)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblWHO_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.cboWHO_ID)
        Me.UltraExplorerBarContainerControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl1.Name = "UltraExplorerBarContainerControl1"
        Me.UltraExplorerBarContainerControl1.Size = New System.Drawing.Size(873, 216)
        Me.UltraExplorerBarContainerControl1.TabIndex = 0
        Me.UltraExplorerBarContainerControl1.Visible = False
        '
        'txtNAME
        '
        Me.txtNAME.Decimals = 0
        Me.txtNAME.Location = New System.Drawing.Point(163, 57)
        Me.txtNAME.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNAME.MaxLength = 40
        Me.txtNAME.Name = "txtNAME"
        Me.txtNAME.Negatives = True
        Me.txtNAME.Size = New System.Drawing.Size(249, 21)
        Me.txtNAME.TabIndex = 3
        Me.txtNAME.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtNAME.UpperCase = False
        '
        'txtEMAIL
        '
        Me.txtEMAIL.Decimals = 0
        Me.txtEMAIL.Location = New System.Drawing.Point(596, 164)
        Me.txtEMAIL.Margin = New System.Windows.Forms.Padding(0)
        Me.txtEMAIL.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtEMAIL.MaxLength = 100
        Me.txtEMAIL.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtEMAIL.Name = "txtEMAIL"
        Me.txtEMAIL.Negatives = True
        Me.txtEMAIL.Size = New System.Drawing.Size(249, 21)
        Me.txtEMAIL.TabIndex = 13
        Me.txtEMAIL.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtEMAIL.UpperCase = False
        '
        'txtALT_TEL_NO
        '
        Me.txtALT_TEL_NO.Decimals = 0
        Me.txtALT_TEL_NO.Location = New System.Drawing.Point(596, 111)
        Me.txtALT_TEL_NO.Margin = New System.Windows.Forms.Padding(0)
        Me.txtALT_TEL_NO.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtALT_TEL_NO.MaxLength = 15
        Me.txtALT_TEL_NO.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtALT_TEL_NO.Name = "txtALT_TEL_NO"
        Me.txtALT_TEL_NO.Negatives = False
        Me.txtALT_TEL_NO.Size = New System.Drawing.Size(127, 21)
        Me.txtALT_TEL_NO.TabIndex = 11
        Me.txtALT_TEL_NO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtALT_TEL_NO.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtALT_TEL_NO.UpperCase = False
        '
        'txtTEL_NO
        '
        Me.txtTEL_NO.Decimals = 0
        Me.txtTEL_NO.Location = New System.Drawing.Point(596, 84)
        Me.txtTEL_NO.Margin = New System.Windows.Forms.Padding(0)
        Me.txtTEL_NO.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtTEL_NO.MaxLength = 15
        Me.txtTEL_NO.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtTEL_NO.Name = "txtTEL_NO"
        Me.txtTEL_NO.Negatives = False
        Me.txtTEL_NO.Size = New System.Drawing.Size(127, 21)
        Me.txtTEL_NO.TabIndex = 10
        Me.txtTEL_NO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTEL_NO.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtTEL_NO.UpperCase = False
        '
        'txtpcode
        '
        Me.txtpcode.Decimals = 0
        Me.txtpcode.Location = New System.Drawing.Point(596, 57)
        Me.txtpcode.Margin = New System.Windows.Forms.Padding(0)
        Me.txtpcode.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtpcode.MaxLength = 8
        Me.txtpcode.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtpcode.Name = "txtpcode"
        Me.txtpcode.Negatives = True
        Me.txtpcode.Size = New System.Drawing.Size(79, 21)
        Me.txtpcode.TabIndex = 9
        Me.txtpcode.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtpcode.UpperCase = True
        '
        'txtadd5
        '
        Me.txtadd5.Decimals = 0
        Me.txtadd5.Location = New System.Drawing.Point(163, 195)
        Me.txtadd5.Margin = New System.Windows.Forms.Padding(0)
        Me.txtadd5.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtadd5.MaxLength = 40
        Me.txtadd5.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtadd5.Name = "txtadd5"
        Me.txtadd5.Negatives = True
        Me.txtadd5.Size = New System.Drawing.Size(249, 21)
        Me.txtadd5.TabIndex = 8
        Me.txtadd5.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtadd5.UpperCase = False
        '
        'txtadd4
        '
        Me.txtadd4.Decimals = 0
        Me.txtadd4.Location = New System.Drawing.Point(163, 168)
        Me.txtadd4.Margin = New System.Windows.Forms.Padding(0)
        Me.txtadd4.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtadd4.MaxLength = 40
        Me.txtadd4.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtadd4.Name = "txtadd4"
        Me.txtadd4.Negatives = True
        Me.txtadd4.Size = New System.Drawing.Size(249, 21)
        Me.txtadd4.TabIndex = 7
        Me.txtadd4.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtadd4.UpperCase = False
        '
        'txtadd3
        '
        Me.txtadd3.Decimals = 0
        Me.txtadd3.Location = New System.Drawing.Point(163, 141)
        Me.txtadd3.Margin = New System.Windows.Forms.Padding(0)
        Me.txtadd3.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtadd3.MaxLength = 40
        Me.txtadd3.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtadd3.Name = "txtadd3"
        Me.txtadd3.Negatives = True
        Me.txtadd3.Size = New System.Drawing.Size(249, 21)
        Me.txtadd3.TabIndex = 6
        Me.txtadd3.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtadd3.UpperCase = False
        '
        'txtadd2
        '
        Me.txtadd2.Decimals = 0
        Me.txtadd2.Location = New System.Drawing.Point(163, 114)
        Me.txtadd2.Margin = New System.Windows.Forms.Padding(0)
        Me.txtadd2.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtadd2.MaxLength = 40
        Me.txtadd2.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtadd2.Name = "txtadd2"
        Me.txtadd2.Negatives = True
        Me.txtadd2.Size = New System.Drawing.Size(249, 21)
        Me.txtadd2.TabIndex = 5
        Me.txtadd2.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtadd2.UpperCase = False
        '
        'txtadd1
        '
        Me.txtadd1.Decimals = 0
        Me.txtadd1.Location = New System.Drawing.Point(163, 87)
        Me.txtadd1.Margin = New System.Windows.Forms.Padding(0)
        Me.txtadd1.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtadd1.MaxLength = 40
        Me.txtadd1.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtadd1.Name = "txtadd1"
        Me.txtadd1.Negatives = True
        Me.txtadd1.Size = New System.Drawing.Size(249, 21)
        Me.txtadd1.TabIndex = 4
        Me.txtadd1.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtadd1.UpperCase = False
        '
        'dtpDATE_BIRTH
        '
        Me.dtpDATE_BIRTH.Location = New System.Drawing.Point(596, 138)
        Me.dtpDATE_BIRTH.Name = "dtpDATE_BIRTH"
        Me.dtpDATE_BIRTH.Size = New System.Drawing.Size(83, 21)
        Me.dtpDATE_BIRTH.TabIndex = 12
        Me.dtpDATE_BIRTH.Value = New Date(0)
        '
        'txtSTUDENT_ID
        '
        Me.txtSTUDENT_ID.AutoSize = True
        Me.txtSTUDENT_ID.Enabled = False
        Me.txtSTUDENT_ID.Entity = Nothing
        Me.txtSTUDENT_ID.Field = Nothing
        Me.txtSTUDENT_ID.IgnoreLeavers = False
        Me.txtSTUDENT_ID.Location = New System.Drawing.Point(309, 3)
        Me.txtSTUDENT_ID.Mode = Nothing
        Me.txtSTUDENT_ID.Name = "txtSTUDENT_ID"
        Me.txtSTUDENT_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtSTUDENT_ID.TabIndex = 1
        Me.txtSTUDENT_ID.Visible = False
        Me.txtSTUDENT_ID.Where = Nothing
        Me.txtSTUDENT_ID.XRef = Nothing
        '
        'txtEMP_ID
        '
        Me.txtEMP_ID.AutoSize = True
        Me.txtEMP_ID.Enabled = False
        Me.txtEMP_ID.Entity = "ADMUSER"
        Me.txtEMP_ID.Field = "EMP_ID"
        Me.txtEMP_ID.IgnoreLeavers = False
        Me.txtEMP_ID.Location = New System.Drawing.Point(163, 31)
        Me.txtEMP_ID.Mode = Nothing
        Me.txtEMP_ID.Name = "txtEMP_ID"
        Me.txtEMP_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtEMP_ID.TabIndex = 2
        Me.txtEMP_ID.Where = Nothing
        Me.txtEMP_ID.XRef = ""
        '
        'lblWHO_EMP_ID
        '
        Me.lblWHO_EMP_ID.AutoSize = True
        Me.lblWHO_EMP_ID.Location = New System.Drawing.Point(10, 33)
        Me.lblWHO_EMP_ID.Name = "lblWHO_EMP_ID"
        Me.lblWHO_EMP_ID.Size = New System.Drawing.Size(53, 13)
        Me.lblWHO_EMP_ID.TabIndex = 41
        Me.lblWHO_EMP_ID.Tag = "PNLEMPACD"
        Me.lblWHO_EMP_ID.Text = "Employee"
        '
        'lblWHO_ADDRESS
        '
        Me.lblWHO_ADDRESS.AutoSize = True
        Me.lblWHO_ADDRESS.Location = New System.Drawing.Point(10, 87)
        Me.lblWHO_ADDRESS.Name = "lblWHO_ADDRESS"
        Me.lblWHO_ADDRESS.Size = New System.Drawing.Size(46, 13)
        Me.lblWHO_ADDRESS.TabIndex = 40
        Me.lblWHO_ADDRESS.Tag = "PNLEMPACD"
        Me.lblWHO_ADDRESS.Text = "Address"
        '
        'lblWHO_POST_CODE
        '
        Me.lblWHO_POST_CODE.AutoSize = True
        Me.lblWHO_POST_CODE.Location = New System.Drawing.Point(497, 60)
        Me.lblWHO_POST_CODE.Name = "lblWHO_POST_CODE"
        Me.lblWHO_POST_CODE.Size = New System.Drawing.Size(56, 13)
        Me.lblWHO_POST_CODE.TabIndex = 39
        Me.lblWHO_POST_CODE.Tag = "PNLEMPACD"
        Me.lblWHO_POST_CODE.Text = "Post Code"
        '
        'lblWHO_NAME
        '
        Me.lblWHO_NAME.AutoSize = True
        Me.lblWHO_NAME.Location = New System.Drawing.Point(10, 60)
        Me.lblWHO_NAME.Name = "lblWHO_NAME"
        Me.lblWHO_NAME.Size = New System.Drawing.Size(34, 13)
        Me.lblWHO_NAME.TabIndex = 38
        Me.lblWHO_NAME.Tag = "PNLEMPACD"
        Me.lblWHO_NAME.Text = "Name"
        '
        'lblTEL_NO
        '
        Me.lblTEL_NO.AutoSize = True
        Me.lblTEL_NO.Location = New System.Drawing.Point(497, 87)
        Me.lblTEL_NO.Name = "lblTEL_NO"
        Me.lblTEL_NO.Size = New System.Drawing.Size(37, 13)
        Me.lblTEL_NO.TabIndex = 37
        Me.lblTEL_NO.Tag = "PNLEMPACD"
        Me.lblTEL_NO.Text = "Tel No"
        '
        'lblDATE_BIRTH
        '
        Me.lblDATE_BIRTH.AutoSize = True
        Me.lblDATE_BIRTH.Location = New System.Drawing.Point(497, 141)
        Me.lblDATE_BIRTH.Name = "lblDATE_BIRTH"
        Me.lblDATE_BIRTH.Size = New System.Drawing.Size(28, 13)
        Me.lblDATE_BIRTH.TabIndex = 36
        Me.lblDATE_BIRTH.Tag = "PNLEMPACD"
        Me.lblDATE_BIRTH.Text = "DOB"
        '
        'lblALT_TEL_NO
        '
        Me.lblALT_TEL_NO.AutoSize = True
        Me.lblALT_TEL_NO.Location = New System.Drawing.Point(497, 114)
        Me.lblALT_TEL_NO.Name = "lblALT_TEL_NO"
        Me.lblALT_TEL_NO.Size = New System.Drawing.Size(53, 13)
        Me.lblALT_TEL_NO.TabIndex = 35
        Me.lblALT_TEL_NO.Tag = "PNLEMPACD"
        Me.lblALT_TEL_NO.Text = "Alt Tel No"
        '
        'lblEMAIL
        '
        Me.lblEMAIL.AutoSize = True
        Me.lblEMAIL.Location = New System.Drawing.Point(497, 168)
        Me.lblEMAIL.Name = "lblEMAIL"
        Me.lblEMAIL.Size = New System.Drawing.Size(31, 13)
        Me.lblEMAIL.TabIndex = 34
        Me.lblEMAIL.Tag = "PNLEMPACD"
        Me.lblEMAIL.Text = "Email"
        '
        'lblWHO_ID
        '
        Me.lblWHO_ID.AutoSize = True
        Me.lblWHO_ID.Location = New System.Drawing.Point(10, 6)
        Me.lblWHO_ID.Name = "lblWHO_ID"
        Me.lblWHO_ID.Size = New System.Drawing.Size(29, 13)
        Me.lblWHO_ID.TabIndex = 2
        Me.lblWHO_ID.Text = "Who"
        '
        'cboWHO_ID
        '
        Me.cboWHO_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWHO_ID.FormattingEnabled = True
        Me.cboWHO_ID.Location = New System.Drawing.Point(163, 3)
        Me.cboWHO_ID.Name = "cboWHO_ID"
        Me.cboWHO_ID.Size = New System.Drawing.Size(136, 21)
        Me.cboWHO_ID.TabIndex = 0
        '
        'UltraExplorerBarContainerControl2
        '
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.cboPROCESS_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.cboDEPT_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.cboLOC_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.cboCONT_CAUSE_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.cboCAUSE_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.cboINJURY_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.cboINC_TYPE_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.txtINC_TIME)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblCONT_CAUSE_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblCAUSE_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblDEPT_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblINJURY_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblINC_TYPE_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblPROCESS_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblLOC_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblINC_DATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.Panel2)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.txtREFERENCE_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.dtpINC_DATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lstBODY_PART_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.cboBODY_PART_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblBODY_PARTS)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.cboSUBSTANCE_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.cbxSubstance)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblSUB_INV)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblREFERENCE_ID)
        Me.UltraExplorerBarContainerControl2.Location = New System.Drawing.Point(28, 85)
        Me.UltraExplorerBarContainerControl2.Name = "UltraExplorerBarContainerControl2"
        Me.UltraExplorerBarContainerControl2.Size = New System.Drawing.Size(873, 240)
        Me.UltraExplorerBarContainerControl2.TabIndex = 0
        '
        'cboPROCESS_ID
        '
        Me.cboPROCESS_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPROCESS_ID.FormattingEnabled = True
        Me.cboPROCESS_ID.Location = New System.Drawing.Point(163, 57)
        Me.cboPROCESS_ID.Name = "cboPROCESS_ID"
        Me.cboPROCESS_ID.Size = New System.Drawing.Size(234, 21)
        Me.cboPROCESS_ID.TabIndex = 3
        '
        'cboDEPT_ID
        '
        Me.cboDEPT_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDEPT_ID.FormattingEnabled = True
        Me.cboDEPT_ID.Location = New System.Drawing.Point(163, 192)
        Me.cboDEPT_ID.Name = "cboDEPT_ID"
        Me.cboDEPT_ID.Size = New System.Drawing.Size(234, 21)
        Me.cboDEPT_ID.TabIndex = 8
        '
        'cboLOC_ID
        '
        Me.cboLOC_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLOC_ID.FormattingEnabled = True
        Me.cboLOC_ID.Location = New System.Drawing.Point(163, 219)
        Me.cboLOC_ID.Name = "cboLOC_ID"
        Me.cboLOC_ID.Size = New System.Drawing.Size(234, 21)
        Me.cboLOC_ID.TabIndex = 9
        '
        'cboCONT_CAUSE_ID
        '
        Me.cboCONT_CAUSE_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCONT_CAUSE_ID.FormattingEnabled = True
        Me.cboCONT_CAUSE_ID.Location = New System.Drawing.Point(163, 165)
        Me.cboCONT_CAUSE_ID.Name = "cboCONT_CAUSE_ID"
        Me.cboCONT_CAUSE_ID.Size = New System.Drawing.Size(234, 21)
        Me.cboCONT_CAUSE_ID.TabIndex = 7
        '
        'cboCAUSE_ID
        '
        Me.cboCAUSE_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCAUSE_ID.FormattingEnabled = True
        Me.cboCAUSE_ID.Location = New System.Drawing.Point(163, 138)
        Me.cboCAUSE_ID.Name = "cboCAUSE_ID"
        Me.cboCAUSE_ID.Size = New System.Drawing.Size(234, 21)
        Me.cboCAUSE_ID.TabIndex = 6
        '
        'cboINJURY_ID
        '
        Me.cboINJURY_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboINJURY_ID.FormattingEnabled = True
        Me.cboINJURY_ID.Location = New System.Drawing.Point(163, 111)
        Me.cboINJURY_ID.Name = "cboINJURY_ID"
        Me.cboINJURY_ID.Size = New System.Drawing.Size(234, 21)
        Me.cboINJURY_ID.TabIndex = 5
        '
        'cboINC_TYPE_ID
        '
        Me.cboINC_TYPE_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboINC_TYPE_ID.FormattingEnabled = True
        Me.cboINC_TYPE_ID.Location = New System.Drawing.Point(163, 84)
        Me.cboINC_TYPE_ID.Name = "cboINC_TYPE_ID"
        Me.cboINC_TYPE_ID.Size = New System.Drawing.Size(234, 21)
        Me.cboINC_TYPE_ID.TabIndex = 4
        '
        'txtINC_TIME
        '
        Me.txtINC_TIME.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtINC_TIME.Location = New System.Drawing.Point(249, 29)
        Me.txtINC_TIME.Mask = "00:00"
        Me.txtINC_TIME.Name = "txtINC_TIME"
        Me.txtINC_TIME.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtINC_TIME.Size = New System.Drawing.Size(43, 21)
        Me.txtINC_TIME.TabIndex = 2
        Me.txtINC_TIME.Tag = "PNLEMPACD"
        Me.txtINC_TIME.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtINC_TIME.ValidatingType = GetType(Date)
        '
        'lblCONT_CAUSE_ID
        '
        Me.lblCONT_CAUSE_ID.AutoSize = True
        Me.lblCONT_CAUSE_ID.Location = New System.Drawing.Point(10, 168)
        Me.lblCONT_CAUSE_ID.Name = "lblCONT_CAUSE_ID"
        Me.lblCONT_CAUSE_ID.Size = New System.Drawing.Size(101, 13)
        Me.lblCONT_CAUSE_ID.TabIndex = 75
        Me.lblCONT_CAUSE_ID.Tag = "PNLEMPACD"
        Me.lblCONT_CAUSE_ID.Text = "Contributary Cause"
        '
        'lblCAUSE_ID
        '
        Me.lblCAUSE_ID.AutoSize = True
        Me.lblCAUSE_ID.Location = New System.Drawing.Point(10, 141)
        Me.lblCAUSE_ID.Name = "lblCAUSE_ID"
        Me.lblCAUSE_ID.Size = New System.Drawing.Size(37, 13)
        Me.lblCAUSE_ID.TabIndex = 74
        Me.lblCAUSE_ID.Tag = "PNLEMPACD"
        Me.lblCAUSE_ID.Text = "Cause"
        '
        'lblDEPT_ID
        '
        Me.lblDEPT_ID.AutoSize = True
        Me.lblDEPT_ID.Location = New System.Drawing.Point(10, 195)
        Me.lblDEPT_ID.Name = "lblDEPT_ID"
        Me.lblDEPT_ID.Size = New System.Drawing.Size(64, 13)
        Me.lblDEPT_ID.TabIndex = 73
        Me.lblDEPT_ID.Tag = "PNLEMPACD"
        Me.lblDEPT_ID.Text = "Department"
        '
        'lblINJURY_ID
        '
        Me.lblINJURY_ID.AutoSize = True
        Me.lblINJURY_ID.Location = New System.Drawing.Point(10, 114)
        Me.lblINJURY_ID.Name = "lblINJURY_ID"
        Me.lblINJURY_ID.Size = New System.Drawing.Size(36, 13)
        Me.lblINJURY_ID.TabIndex = 72
        Me.lblINJURY_ID.Tag = "PNLEMPACD"
        Me.lblINJURY_ID.Text = "Injury"
        '
        'lblINC_TYPE_ID
        '
        Me.lblINC_TYPE_ID.AutoSize = True
        Me.lblINC_TYPE_ID.Location = New System.Drawing.Point(10, 87)
        Me.lblINC_TYPE_ID.Name = "lblINC_TYPE_ID"
        Me.lblINC_TYPE_ID.Size = New System.Drawing.Size(31, 13)
        Me.lblINC_TYPE_ID.TabIndex = 71
        Me.lblINC_TYPE_ID.Tag = "PNLEMPACD"
        Me.lblINC_TYPE_ID.Text = "Type"
        '
        'lblPROCESS_ID
        '
        Me.lblPROCESS_ID.AutoSize = True
        Me.lblPROCESS_ID.Location = New System.Drawing.Point(10, 60)
        Me.lblPROCESS_ID.Name = "lblPROCESS_ID"
        Me.lblPROCESS_ID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPROCESS_ID.Size = New System.Drawing.Size(44, 13)
        Me.lblPROCESS_ID.TabIndex = 70
        Me.lblPROCESS_ID.Tag = "PNLEMPACD"
        Me.lblPROCESS_ID.Text = "Process"
        '
        'lblLOC_ID
        '
        Me.lblLOC_ID.AutoSize = True
        Me.lblLOC_ID.Location = New System.Drawing.Point(9, 222)
        Me.lblLOC_ID.Name = "lblLOC_ID"
        Me.lblLOC_ID.Size = New System.Drawing.Size(47, 13)
        Me.lblLOC_ID.TabIndex = 69
        Me.lblLOC_ID.Tag = "PNLEMPACD"
        Me.lblLOC_ID.Text = "Location"
        '
        'lblINC_DATE
        '
        Me.lblINC_DATE.AutoSize = True
        Me.lblINC_DATE.Location = New System.Drawing.Point(10, 33)
        Me.lblINC_DATE.Name = "lblINC_DATE"
        Me.lblINC_DATE.Size = New System.Drawing.Size(87, 13)
        Me.lblINC_DATE.TabIndex = 68
        Me.lblINC_DATE.Tag = "PNLEMPACD"
        Me.lblINC_DATE.Text = "Date / Time 24hr"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.tstMain)
        Me.Panel2.Location = New System.Drawing.Point(500, 191)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(257, 65)
        Me.Panel2.TabIndex = 59
        '
        'tstMain
        '
        Me.tstMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tstMain.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tstMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdNew, Me.cmdDelete})
        Me.tstMain.Location = New System.Drawing.Point(0, 0)
        Me.tstMain.Name = "tstMain"
        Me.tstMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tstMain.Size = New System.Drawing.Size(257, 54)
        Me.tstMain.TabIndex = 0
        '
        'cmdNew
        '
        Me.cmdNew.Image = CType(resources.GetObject("cmdNew.Image"), System.Drawing.Image)
        Me.cmdNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(36, 51)
        Me.cmdNew.Text = "Add"
        Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cmdDelete
        '
        Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
        Me.cmdDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmdDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(54, 51)
        Me.cmdDelete.Text = "Remove"
        Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'txtREFERENCE_ID
        '
        Me.txtREFERENCE_ID.Decimals = 0
        Me.txtREFERENCE_ID.Location = New System.Drawing.Point(163, 2)
        Me.txtREFERENCE_ID.Margin = New System.Windows.Forms.Padding(0)
        Me.txtREFERENCE_ID.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtREFERENCE_ID.MaxLength = 25
        Me.txtREFERENCE_ID.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtREFERENCE_ID.Name = "txtREFERENCE_ID"
        Me.txtREFERENCE_ID.Negatives = True
        Me.txtREFERENCE_ID.Size = New System.Drawing.Size(170, 21)
        Me.txtREFERENCE_ID.TabIndex = 0
        Me.txtREFERENCE_ID.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtREFERENCE_ID.UpperCase = False
        '
        'dtpINC_DATE
        '
        Me.dtpINC_DATE.Location = New System.Drawing.Point(163, 29)
        Me.dtpINC_DATE.Name = "dtpINC_DATE"
        Me.dtpINC_DATE.Size = New System.Drawing.Size(83, 21)
        Me.dtpINC_DATE.TabIndex = 1
        Me.dtpINC_DATE.Value = New Date(0)
        '
        'lstBODY_PART_ID
        '
        Me.lstBODY_PART_ID.FormattingEnabled = True
        Me.lstBODY_PART_ID.Location = New System.Drawing.Point(500, 103)
        Me.lstBODY_PART_ID.Name = "lstBODY_PART_ID"
        Me.lstBODY_PART_ID.Size = New System.Drawing.Size(234, 82)
        Me.lstBODY_PART_ID.TabIndex = 13
        '
        'cboBODY_PART_ID
        '
        Me.cboBODY_PART_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBODY_PART_ID.FormattingEnabled = True
        Me.cboBODY_PART_ID.Location = New System.Drawing.Point(500, 76)
        Me.cboBODY_PART_ID.Name = "cboBODY_PART_ID"
        Me.cboBODY_PART_ID.Size = New System.Drawing.Size(234, 21)
        Me.cboBODY_PART_ID.TabIndex = 12
        '
        'lblBODY_PARTS
        '
        Me.lblBODY_PARTS.AutoSize = True
        Me.lblBODY_PARTS.Location = New System.Drawing.Point(497, 60)
        Me.lblBODY_PARTS.Name = "lblBODY_PARTS"
        Me.lblBODY_PARTS.Size = New System.Drawing.Size(104, 13)
        Me.lblBODY_PARTS.TabIndex = 58
        Me.lblBODY_PARTS.Tag = "PNLEMPACD"
        Me.lblBODY_PARTS.Text = "Body Parts Involved"
        '
        'cboSUBSTANCE_ID
        '
        Me.cboSUBSTANCE_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSUBSTANCE_ID.Enabled = False
        Me.cboSUBSTANCE_ID.FormattingEnabled = True
        Me.cboSUBSTANCE_ID.Location = New System.Drawing.Point(500, 22)
        Me.cboSUBSTANCE_ID.Name = "cboSUBSTANCE_ID"
        Me.cboSUBSTANCE_ID.Size = New System.Drawing.Size(234, 21)
        Me.cboSUBSTANCE_ID.TabIndex = 11
        '
        'cbxSubstance
        '
        Me.cbxSubstance.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbxSubstance.Location = New System.Drawing.Point(720, 4)
        Me.cbxSubstance.Name = "cbxSubstance"
        Me.cbxSubstance.Size = New System.Drawing.Size(14, 17)
        Me.cbxSubstance.TabIndex = 10
        Me.cbxSubstance.Tag = "PNLEMPACD"
        '
        'lblSUB_INV
        '
        Me.lblSUB_INV.AutoSize = True
        Me.lblSUB_INV.Location = New System.Drawing.Point(497, 6)
        Me.lblSUB_INV.Name = "lblSUB_INV"
        Me.lblSUB_INV.Size = New System.Drawing.Size(102, 13)
        Me.lblSUB_INV.TabIndex = 56
        Me.lblSUB_INV.Tag = "PNLEMPACD"
        Me.lblSUB_INV.Text = "Substance Involved"
        '
        'lblREFERENCE_ID
        '
        Me.lblREFERENCE_ID.Location = New System.Drawing.Point(10, 6)
        Me.lblREFERENCE_ID.Name = "lblREFERENCE_ID"
        Me.lblREFERENCE_ID.Size = New System.Drawing.Size(57, 17)
        Me.lblREFERENCE_ID.TabIndex = 35
        Me.lblREFERENCE_ID.Tag = "PNLEMPACD"
        Me.lblREFERENCE_ID.Text = "Reference"
        '
        'UltraExplorerBarContainerControl3
        '
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtACC_NOTE_ID)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtVISITOR_TEXT)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtabsent_days)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.dtpREVIEW_DATE)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.dtphosp_treated_date)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.dtphosp_att_date)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.dtphosp_referred_date)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.dtpreturn_to_work)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.dtpf2508_sent)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.dtpean_tele_date)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.cboins_claim_id)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.cboinc_cat_id)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.cboSEVERITY_ID)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.cbxhosp_treated_yn)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.cbxhosp_att_yn)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.cbxhosp_referred_yn)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblhosp_referred_date)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblhosp_att_date)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblhosp_treated_date)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblHOSP_DET_FRAME)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.cmdACC_NOTE_ID)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblACC_NOTE_ID)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.cbxabsent_yn)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblRETURN_TO_WORK)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblabsent_days)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblABS_DET_FRAME)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtEAN_TELE_TIME)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblF2508_SENT)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblean_tele_date)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblENF_AUTH_NOT_FRAME)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblREVIEW_DATE)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblINC_CAT_ID)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblins_claim_id)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblSEVERITY_ID)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblVISITOR_TEXT)
        Me.UltraExplorerBarContainerControl3.Location = New System.Drawing.Point(28, 382)
        Me.UltraExplorerBarContainerControl3.Name = "UltraExplorerBarContainerControl3"
        Me.UltraExplorerBarContainerControl3.Size = New System.Drawing.Size(873, 287)
        Me.UltraExplorerBarContainerControl3.TabIndex = 2
        '
        'txtACC_NOTE_ID
        '
        Me.txtACC_NOTE_ID.Location = New System.Drawing.Point(12, 208)
        Me.txtACC_NOTE_ID.Name = "txtACC_NOTE_ID"
        Me.txtACC_NOTE_ID.ReadOnly = True
        Me.txtACC_NOTE_ID.Size = New System.Drawing.Size(217, 21)
        Me.txtACC_NOTE_ID.TabIndex = 6
        '
        'txtVISITOR_TEXT
        '
        Me.txtVISITOR_TEXT.Decimals = 0
        Me.txtVISITOR_TEXT.Location = New System.Drawing.Point(636, 259)
        Me.txtVISITOR_TEXT.Margin = New System.Windows.Forms.Padding(0)
        Me.txtVISITOR_TEXT.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtVISITOR_TEXT.MaxLength = 30
        Me.txtVISITOR_TEXT.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtVISITOR_TEXT.Name = "txtVISITOR_TEXT"
        Me.txtVISITOR_TEXT.Negatives = True
        Me.txtVISITOR_TEXT.Size = New System.Drawing.Size(234, 21)
        Me.txtVISITOR_TEXT.TabIndex = 18
        Me.txtVISITOR_TEXT.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtVISITOR_TEXT.UpperCase = False
        '
        'txtabsent_days
        '
        Me.txtabsent_days.Decimals = 2
        Me.txtabsent_days.Enabled = False
        Me.txtabsent_days.Location = New System.Drawing.Point(85, 161)
        Me.txtabsent_days.Margin = New System.Windows.Forms.Padding(0)
        Me.txtabsent_days.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtabsent_days.MaxLength = 5
        Me.txtabsent_days.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtabsent_days.Name = "txtabsent_days"
        Me.txtabsent_days.Negatives = False
        Me.txtabsent_days.Size = New System.Drawing.Size(65, 21)
        Me.txtabsent_days.TabIndex = 4
        Me.txtabsent_days.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtabsent_days.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtabsent_days.UpperCase = False
        '
        'dtpREVIEW_DATE
        '
        Me.dtpREVIEW_DATE.Location = New System.Drawing.Point(636, 182)
        Me.dtpREVIEW_DATE.Name = "dtpREVIEW_DATE"
        Me.dtpREVIEW_DATE.Size = New System.Drawing.Size(83, 21)
        Me.dtpREVIEW_DATE.TabIndex = 16
        Me.dtpREVIEW_DATE.Value = New Date(0)
        '
        'dtphosp_treated_date
        '
        Me.dtphosp_treated_date.Enabled = False
        Me.dtphosp_treated_date.Location = New System.Drawing.Point(656, 80)
        Me.dtphosp_treated_date.Name = "dtphosp_treated_date"
        Me.dtphosp_treated_date.Size = New System.Drawing.Size(83, 21)
        Me.dtphosp_treated_date.TabIndex = 13
        Me.dtphosp_treated_date.Value = New Date(0)
        '
        'dtphosp_att_date
        '
        Me.dtphosp_att_date.Enabled = False
        Me.dtphosp_att_date.Location = New System.Drawing.Point(656, 53)
        Me.dtphosp_att_date.Name = "dtphosp_att_date"
        Me.dtphosp_att_date.Size = New System.Drawing.Size(83, 21)
        Me.dtphosp_att_date.TabIndex = 11
        Me.dtphosp_att_date.Value = New Date(0)
        '
        'dtphosp_referred_date
        '
        Me.dtphosp_referred_date.Enabled = False
        Me.dtphosp_referred_date.Location = New System.Drawing.Point(656, 25)
        Me.dtphosp_referred_date.Name = "dtphosp_referred_date"
        Me.dtphosp_referred_date.Size = New System.Drawing.Size(83, 21)
        Me.dtphosp_referred_date.TabIndex = 9
        Me.dtphosp_referred_date.Value = New Date(0)
        '
        'dtpreturn_to_work
        '
        Me.dtpreturn_to_work.Enabled = False
        Me.dtpreturn_to_work.Location = New System.Drawing.Point(185, 161)
        Me.dtpreturn_to_work.Name = "dtpreturn_to_work"
        Me.dtpreturn_to_work.Size = New System.Drawing.Size(83, 21)
        Me.dtpreturn_to_work.TabIndex = 5
        Me.dtpreturn_to_work.Value = New Date(0)
        '
        'dtpf2508_sent
        '
        Me.dtpf2508_sent.Location = New System.Drawing.Point(163, 57)
        Me.dtpf2508_sent.Name = "dtpf2508_sent"
        Me.dtpf2508_sent.Size = New System.Drawing.Size(83, 21)
        Me.dtpf2508_sent.TabIndex = 2
        Me.dtpf2508_sent.Value = New Date(0)
        '
        'dtpean_tele_date
        '
        Me.dtpean_tele_date.Location = New System.Drawing.Point(163, 25)
        Me.dtpean_tele_date.Name = "dtpean_tele_date"
        Me.dtpean_tele_date.Size = New System.Drawing.Size(83, 21)
        Me.dtpean_tele_date.TabIndex = 0
        Me.dtpean_tele_date.Value = New Date(0)
        '
        'cboins_claim_id
        '
        Me.cboins_claim_id.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboins_claim_id.FormattingEnabled = True
        Me.cboins_claim_id.Location = New System.Drawing.Point(636, 155)
        Me.cboins_claim_id.Name = "cboins_claim_id"
        Me.cboins_claim_id.Size = New System.Drawing.Size(234, 21)
        Me.cboins_claim_id.TabIndex = 15
        '
        'cboinc_cat_id
        '
        Me.cboinc_cat_id.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboinc_cat_id.FormattingEnabled = True
        Me.cboinc_cat_id.Location = New System.Drawing.Point(636, 209)
        Me.cboinc_cat_id.Name = "cboinc_cat_id"
        Me.cboinc_cat_id.Size = New System.Drawing.Size(234, 21)
        Me.cboinc_cat_id.TabIndex = 17
        '
        'cboSEVERITY_ID
        '
        Me.cboSEVERITY_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSEVERITY_ID.FormattingEnabled = True
        Me.cboSEVERITY_ID.Location = New System.Drawing.Point(636, 128)
        Me.cboSEVERITY_ID.Name = "cboSEVERITY_ID"
        Me.cboSEVERITY_ID.Size = New System.Drawing.Size(234, 21)
        Me.cboSEVERITY_ID.TabIndex = 14
        '
        'cbxhosp_treated_yn
        '
        Me.cbxhosp_treated_yn.Location = New System.Drawing.Point(636, 83)
        Me.cbxhosp_treated_yn.Name = "cbxhosp_treated_yn"
        Me.cbxhosp_treated_yn.Size = New System.Drawing.Size(13, 17)
        Me.cbxhosp_treated_yn.TabIndex = 12
        '
        'cbxhosp_att_yn
        '
        Me.cbxhosp_att_yn.Location = New System.Drawing.Point(636, 56)
        Me.cbxhosp_att_yn.Name = "cbxhosp_att_yn"
        Me.cbxhosp_att_yn.Size = New System.Drawing.Size(13, 17)
        Me.cbxhosp_att_yn.TabIndex = 10
        '
        'cbxhosp_referred_yn
        '
        Me.cbxhosp_referred_yn.Location = New System.Drawing.Point(636, 29)
        Me.cbxhosp_referred_yn.Name = "cbxhosp_referred_yn"
        Me.cbxhosp_referred_yn.Size = New System.Drawing.Size(13, 17)
        Me.cbxhosp_referred_yn.TabIndex = 8
        '
        'lblhosp_referred_date
        '
        Me.lblhosp_referred_date.AutoSize = True
        Me.lblhosp_referred_date.Location = New System.Drawing.Point(497, 30)
        Me.lblhosp_referred_date.Name = "lblhosp_referred_date"
        Me.lblhosp_referred_date.Size = New System.Drawing.Size(72, 13)
        Me.lblhosp_referred_date.TabIndex = 82
        Me.lblhosp_referred_date.Tag = "PNLEMPACD"
        Me.lblhosp_referred_date.Text = "Referral Date"
        '
        'lblhosp_att_date
        '
        Me.lblhosp_att_date.AutoSize = True
        Me.lblhosp_att_date.Location = New System.Drawing.Point(497, 57)
        Me.lblhosp_att_date.Name = "lblhosp_att_date"
        Me.lblhosp_att_date.Size = New System.Drawing.Size(89, 13)
        Me.lblhosp_att_date.TabIndex = 81
        Me.lblhosp_att_date.Tag = "PNLEMPACD"
        Me.lblhosp_att_date.Text = "Attendance Date"
        '
        'lblhosp_treated_date
        '
        Me.lblhosp_treated_date.AutoSize = True
        Me.lblhosp_treated_date.Location = New System.Drawing.Point(497, 84)
        Me.lblhosp_treated_date.Name = "lblhosp_treated_date"
        Me.lblhosp_treated_date.Size = New System.Drawing.Size(83, 13)
        Me.lblhosp_treated_date.TabIndex = 80
        Me.lblhosp_treated_date.Tag = "PNLEMPACD"
        Me.lblhosp_treated_date.Text = "Treatment Date"
        '
        'lblHOSP_DET_FRAME
        '
        Me.lblHOSP_DET_FRAME.AutoSize = True
        Me.lblHOSP_DET_FRAME.Location = New System.Drawing.Point(497, 6)
        Me.lblHOSP_DET_FRAME.Name = "lblHOSP_DET_FRAME"
        Me.lblHOSP_DET_FRAME.Size = New System.Drawing.Size(80, 13)
        Me.lblHOSP_DET_FRAME.TabIndex = 73
        Me.lblHOSP_DET_FRAME.Tag = "PNLEMPACD"
        Me.lblHOSP_DET_FRAME.Text = "Hospital Details"
        '
        'cmdACC_NOTE_ID
        '
        Me.cmdACC_NOTE_ID.Location = New System.Drawing.Point(235, 208)
        Me.cmdACC_NOTE_ID.Name = "cmdACC_NOTE_ID"
        Me.cmdACC_NOTE_ID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdACC_NOTE_ID.Size = New System.Drawing.Size(29, 21)
        Me.cmdACC_NOTE_ID.TabIndex = 7
        Me.cmdACC_NOTE_ID.Text = "..."
        '
        'lblACC_NOTE_ID
        '
        Me.lblACC_NOTE_ID.AutoSize = True
        Me.lblACC_NOTE_ID.Location = New System.Drawing.Point(10, 190)
        Me.lblACC_NOTE_ID.Name = "lblACC_NOTE_ID"
        Me.lblACC_NOTE_ID.Size = New System.Drawing.Size(104, 13)
        Me.lblACC_NOTE_ID.TabIndex = 70
        Me.lblACC_NOTE_ID.Text = "Accident Description"
        '
        'cbxabsent_yn
        '
        Me.cbxabsent_yn.Location = New System.Drawing.Point(12, 161)
        Me.cbxabsent_yn.Name = "cbxabsent_yn"
        Me.cbxabsent_yn.Size = New System.Drawing.Size(62, 21)
        Me.cbxabsent_yn.TabIndex = 3
        Me.cbxabsent_yn.Tag = "PNLEMPACD"
        Me.cbxabsent_yn.Text = "Absent"
        '
        'lblRETURN_TO_WORK
        '
        Me.lblRETURN_TO_WORK.AutoSize = True
        Me.lblRETURN_TO_WORK.Location = New System.Drawing.Point(182, 134)
        Me.lblRETURN_TO_WORK.Name = "lblRETURN_TO_WORK"
        Me.lblRETURN_TO_WORK.Size = New System.Drawing.Size(104, 13)
        Me.lblRETURN_TO_WORK.TabIndex = 69
        Me.lblRETURN_TO_WORK.Tag = "PNLEMPACD"
        Me.lblRETURN_TO_WORK.Text = "Return to work date"
        '
        'lblabsent_days
        '
        Me.lblabsent_days.AutoSize = True
        Me.lblabsent_days.Location = New System.Drawing.Point(82, 134)
        Me.lblabsent_days.Name = "lblabsent_days"
        Me.lblabsent_days.Size = New System.Drawing.Size(68, 13)
        Me.lblabsent_days.TabIndex = 68
        Me.lblabsent_days.Tag = "PNLEMPACD"
        Me.lblabsent_days.Text = "Days Absent"
        '
        'lblABS_DET_FRAME
        '
        Me.lblABS_DET_FRAME.AutoSize = True
        Me.lblABS_DET_FRAME.Location = New System.Drawing.Point(10, 107)
        Me.lblABS_DET_FRAME.Name = "lblABS_DET_FRAME"
        Me.lblABS_DET_FRAME.Size = New System.Drawing.Size(83, 13)
        Me.lblABS_DET_FRAME.TabIndex = 63
        Me.lblABS_DET_FRAME.Tag = "PNLEMPACD"
        Me.lblABS_DET_FRAME.Text = "Absence Details"
        '
        'txtEAN_TELE_TIME
        '
        Me.txtEAN_TELE_TIME.Location = New System.Drawing.Point(252, 25)
        Me.txtEAN_TELE_TIME.Mask = "00:00"
        Me.txtEAN_TELE_TIME.Name = "txtEAN_TELE_TIME"
        Me.txtEAN_TELE_TIME.Size = New System.Drawing.Size(49, 21)
        Me.txtEAN_TELE_TIME.TabIndex = 1
        Me.txtEAN_TELE_TIME.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtEAN_TELE_TIME.ValidatingType = GetType(Date)
        '
        'lblF2508_SENT
        '
        Me.lblF2508_SENT.AutoSize = True
        Me.lblF2508_SENT.Location = New System.Drawing.Point(10, 60)
        Me.lblF2508_SENT.Name = "lblF2508_SENT"
        Me.lblF2508_SENT.Size = New System.Drawing.Size(114, 13)
        Me.lblF2508_SENT.TabIndex = 61
        Me.lblF2508_SENT.Tag = "PNLEMPACD"
        Me.lblF2508_SENT.Text = "Date F2508 Form sent"
        '
        'lblean_tele_date
        '
        Me.lblean_tele_date.AutoSize = True
        Me.lblean_tele_date.Location = New System.Drawing.Point(10, 30)
        Me.lblean_tele_date.Name = "lblean_tele_date"
        Me.lblean_tele_date.Size = New System.Drawing.Size(140, 13)
        Me.lblean_tele_date.TabIndex = 60
        Me.lblean_tele_date.Tag = "PNLEMPACD"
        Me.lblean_tele_date.Text = "Telephone Notification Date"
        '
        'lblENF_AUTH_NOT_FRAME
        '
        Me.lblENF_AUTH_NOT_FRAME.AutoSize = True
        Me.lblENF_AUTH_NOT_FRAME.Location = New System.Drawing.Point(10, 6)
        Me.lblENF_AUTH_NOT_FRAME.Name = "lblENF_AUTH_NOT_FRAME"
        Me.lblENF_AUTH_NOT_FRAME.Size = New System.Drawing.Size(157, 13)
        Me.lblENF_AUTH_NOT_FRAME.TabIndex = 56
        Me.lblENF_AUTH_NOT_FRAME.Text = "Enforcing Authority Notification"
        '
        'lblREVIEW_DATE
        '
        Me.lblREVIEW_DATE.AutoSize = True
        Me.lblREVIEW_DATE.Location = New System.Drawing.Point(497, 185)
        Me.lblREVIEW_DATE.Name = "lblREVIEW_DATE"
        Me.lblREVIEW_DATE.Size = New System.Drawing.Size(68, 13)
        Me.lblREVIEW_DATE.TabIndex = 55
        Me.lblREVIEW_DATE.Tag = "PNLEMPACD"
        Me.lblREVIEW_DATE.Text = "Review Date"
        '
        'lblINC_CAT_ID
        '
        Me.lblINC_CAT_ID.AutoSize = True
        Me.lblINC_CAT_ID.Location = New System.Drawing.Point(497, 212)
        Me.lblINC_CAT_ID.Name = "lblINC_CAT_ID"
        Me.lblINC_CAT_ID.Size = New System.Drawing.Size(94, 13)
        Me.lblINC_CAT_ID.TabIndex = 54
        Me.lblINC_CAT_ID.Tag = "PNLEMPACD"
        Me.lblINC_CAT_ID.Text = "Incident Category"
        '
        'lblins_claim_id
        '
        Me.lblins_claim_id.AutoSize = True
        Me.lblins_claim_id.Location = New System.Drawing.Point(497, 158)
        Me.lblins_claim_id.Name = "lblins_claim_id"
        Me.lblins_claim_id.Size = New System.Drawing.Size(83, 13)
        Me.lblins_claim_id.TabIndex = 53
        Me.lblins_claim_id.Tag = "PNLEMPACD"
        Me.lblins_claim_id.Text = "Insurance Claim"
        '
        'lblSEVERITY_ID
        '
        Me.lblSEVERITY_ID.AutoSize = True
        Me.lblSEVERITY_ID.Location = New System.Drawing.Point(497, 131)
        Me.lblSEVERITY_ID.Name = "lblSEVERITY_ID"
        Me.lblSEVERITY_ID.Size = New System.Drawing.Size(47, 13)
        Me.lblSEVERITY_ID.TabIndex = 52
        Me.lblSEVERITY_ID.Tag = "PNLEMPACD"
        Me.lblSEVERITY_ID.Text = "Severity"
        '
        'lblVISITOR_TEXT
        '
        Me.lblVISITOR_TEXT.AutoSize = True
        Me.lblVISITOR_TEXT.Location = New System.Drawing.Point(497, 262)
        Me.lblVISITOR_TEXT.Name = "lblVISITOR_TEXT"
        Me.lblVISITOR_TEXT.Size = New System.Drawing.Size(61, 13)
        Me.lblVISITOR_TEXT.TabIndex = 51
        Me.lblVISITOR_TEXT.Tag = "PNLEMPACD"
        Me.lblVISITOR_TEXT.Text = "Visitor Text"
        '
        'UltraExplorerBarContainerControl4
        '
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtDIS_NOTE_ID)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtDOC_PCODE)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtDOC_ADD_5)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtDOC_ADD_4)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtDOC_ADD_3)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtDOC_ADD_2)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtDOC_ADD_1)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtDOC_NAME)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtALT_BUS_TYPE)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtWORK_PCODE)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtWORK_ADD_5)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtWORK_ADD_4)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtWORK_ADD_3)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtWORK_ADD_2)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtWORK_ADD_1)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.dtpDIS_DATE_DIAG)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.ddlEMP_TYPE)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtDIS_ID)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.ddlSEX_ID)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.cmdDIS_NOTE_ID)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblALT_ADD_ID)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblWORK_PCODE)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblALT_BUS_TYPE)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblSEX_ID)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblDIS_ID)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblDIS_DATE_DIAG)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblDIS_DOC_NAME)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblDIS_DOC_ADD_ID)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblDOC_PCODE)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblDIS_NOTE_ID)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblCAP_1)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblCAP_2)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblEMP_TYPE)
        Me.UltraExplorerBarContainerControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl4.Name = "UltraExplorerBarContainerControl4"
        Me.UltraExplorerBarContainerControl4.Size = New System.Drawing.Size(873, 322)
        Me.UltraExplorerBarContainerControl4.TabIndex = 3
        Me.UltraExplorerBarContainerControl4.Visible = False
        '
        'txtDIS_NOTE_ID
        '
        Me.txtDIS_NOTE_ID.Location = New System.Drawing.Point(596, 246)
        Me.txtDIS_NOTE_ID.Name = "txtDIS_NOTE_ID"
        Me.txtDIS_NOTE_ID.ReadOnly = True
        Me.txtDIS_NOTE_ID.Size = New System.Drawing.Size(214, 21)
        Me.txtDIS_NOTE_ID.TabIndex = 18
        '
        'txtDOC_PCODE
        '
        Me.txtDOC_PCODE.Decimals = 0
        Me.txtDOC_PCODE.Location = New System.Drawing.Point(596, 219)
        Me.txtDOC_PCODE.Margin = New System.Windows.Forms.Padding(0)
        Me.txtDOC_PCODE.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtDOC_PCODE.MaxLength = 8
        Me.txtDOC_PCODE.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtDOC_PCODE.Name = "txtDOC_PCODE"
        Me.txtDOC_PCODE.Negatives = True
        Me.txtDOC_PCODE.Size = New System.Drawing.Size(79, 21)
        Me.txtDOC_PCODE.TabIndex = 17
        Me.txtDOC_PCODE.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtDOC_PCODE.UpperCase = True
        '
        'txtDOC_ADD_5
        '
        Me.txtDOC_ADD_5.Decimals = 0
        Me.txtDOC_ADD_5.Location = New System.Drawing.Point(596, 195)
        Me.txtDOC_ADD_5.Margin = New System.Windows.Forms.Padding(0)
        Me.txtDOC_ADD_5.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtDOC_ADD_5.MaxLength = 40
        Me.txtDOC_ADD_5.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtDOC_ADD_5.Name = "txtDOC_ADD_5"
        Me.txtDOC_ADD_5.Negatives = True
        Me.txtDOC_ADD_5.Size = New System.Drawing.Size(249, 21)
        Me.txtDOC_ADD_5.TabIndex = 16
        Me.txtDOC_ADD_5.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtDOC_ADD_5.UpperCase = False
        '
        'txtDOC_ADD_4
        '
        Me.txtDOC_ADD_4.Decimals = 0
        Me.txtDOC_ADD_4.Location = New System.Drawing.Point(596, 168)
        Me.txtDOC_ADD_4.Margin = New System.Windows.Forms.Padding(0)
        Me.txtDOC_ADD_4.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtDOC_ADD_4.MaxLength = 40
        Me.txtDOC_ADD_4.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtDOC_ADD_4.Name = "txtDOC_ADD_4"
        Me.txtDOC_ADD_4.Negatives = True
        Me.txtDOC_ADD_4.Size = New System.Drawing.Size(249, 21)
        Me.txtDOC_ADD_4.TabIndex = 15
        Me.txtDOC_ADD_4.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtDOC_ADD_4.UpperCase = False
        '
        'txtDOC_ADD_3
        '
        Me.txtDOC_ADD_3.Decimals = 0
        Me.txtDOC_ADD_3.Location = New System.Drawing.Point(596, 141)
        Me.txtDOC_ADD_3.Margin = New System.Windows.Forms.Padding(0)
        Me.txtDOC_ADD_3.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtDOC_ADD_3.MaxLength = 40
        Me.txtDOC_ADD_3.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtDOC_ADD_3.Name = "txtDOC_ADD_3"
        Me.txtDOC_ADD_3.Negatives = True
        Me.txtDOC_ADD_3.Size = New System.Drawing.Size(249, 21)
        Me.txtDOC_ADD_3.TabIndex = 14
        Me.txtDOC_ADD_3.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtDOC_ADD_3.UpperCase = False
        '
        'txtDOC_ADD_2
        '
        Me.txtDOC_ADD_2.Decimals = 0
        Me.txtDOC_ADD_2.Location = New System.Drawing.Point(596, 114)
        Me.txtDOC_ADD_2.Margin = New System.Windows.Forms.Padding(0)
        Me.txtDOC_ADD_2.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtDOC_ADD_2.MaxLength = 40
        Me.txtDOC_ADD_2.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtDOC_ADD_2.Name = "txtDOC_ADD_2"
        Me.txtDOC_ADD_2.Negatives = True
        Me.txtDOC_ADD_2.Size = New System.Drawing.Size(249, 21)
        Me.txtDOC_ADD_2.TabIndex = 13
        Me.txtDOC_ADD_2.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtDOC_ADD_2.UpperCase = False
        '
        'txtDOC_ADD_1
        '
        Me.txtDOC_ADD_1.Decimals = 0
        Me.txtDOC_ADD_1.Location = New System.Drawing.Point(596, 87)
        Me.txtDOC_ADD_1.Margin = New System.Windows.Forms.Padding(0)
        Me.txtDOC_ADD_1.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtDOC_ADD_1.MaxLength = 40
        Me.txtDOC_ADD_1.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtDOC_ADD_1.Name = "txtDOC_ADD_1"
        Me.txtDOC_ADD_1.Negatives = True
        Me.txtDOC_ADD_1.Size = New System.Drawing.Size(249, 21)
        Me.txtDOC_ADD_1.TabIndex = 12
        Me.txtDOC_ADD_1.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtDOC_ADD_1.UpperCase = False
        '
        'txtDOC_NAME
        '
        Me.txtDOC_NAME.Decimals = 0
        Me.txtDOC_NAME.Location = New System.Drawing.Point(596, 60)
        Me.txtDOC_NAME.Margin = New System.Windows.Forms.Padding(0)
        Me.txtDOC_NAME.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtDOC_NAME.MaxLength = 40
        Me.txtDOC_NAME.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtDOC_NAME.Name = "txtDOC_NAME"
        Me.txtDOC_NAME.Negatives = True
        Me.txtDOC_NAME.Size = New System.Drawing.Size(249, 21)
        Me.txtDOC_NAME.TabIndex = 11
        Me.txtDOC_NAME.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtDOC_NAME.UpperCase = False
        '
        'txtALT_BUS_TYPE
        '
        Me.txtALT_BUS_TYPE.Decimals = 0
        Me.txtALT_BUS_TYPE.Location = New System.Drawing.Point(163, 219)
        Me.txtALT_BUS_TYPE.Margin = New System.Windows.Forms.Padding(0)
        Me.txtALT_BUS_TYPE.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtALT_BUS_TYPE.MaxLength = 40
        Me.txtALT_BUS_TYPE.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtALT_BUS_TYPE.Name = "txtALT_BUS_TYPE"
        Me.txtALT_BUS_TYPE.Negatives = True
        Me.txtALT_BUS_TYPE.Size = New System.Drawing.Size(249, 21)
        Me.txtALT_BUS_TYPE.TabIndex = 7
        Me.txtALT_BUS_TYPE.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtALT_BUS_TYPE.UpperCase = False
        '
        'txtWORK_PCODE
        '
        Me.txtWORK_PCODE.Decimals = 0
        Me.txtWORK_PCODE.Location = New System.Drawing.Point(163, 192)
        Me.txtWORK_PCODE.Margin = New System.Windows.Forms.Padding(0)
        Me.txtWORK_PCODE.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtWORK_PCODE.MaxLength = 8
        Me.txtWORK_PCODE.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtWORK_PCODE.Name = "txtWORK_PCODE"
        Me.txtWORK_PCODE.Negatives = True
        Me.txtWORK_PCODE.Size = New System.Drawing.Size(79, 21)
        Me.txtWORK_PCODE.TabIndex = 6
        Me.txtWORK_PCODE.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtWORK_PCODE.UpperCase = True
        '
        'txtWORK_ADD_5
        '
        Me.txtWORK_ADD_5.Decimals = 0
        Me.txtWORK_ADD_5.Location = New System.Drawing.Point(163, 165)
        Me.txtWORK_ADD_5.Margin = New System.Windows.Forms.Padding(0)
        Me.txtWORK_ADD_5.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtWORK_ADD_5.MaxLength = 40
        Me.txtWORK_ADD_5.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtWORK_ADD_5.Name = "txtWORK_ADD_5"
        Me.txtWORK_ADD_5.Negatives = True
        Me.txtWORK_ADD_5.Size = New System.Drawing.Size(249, 21)
        Me.txtWORK_ADD_5.TabIndex = 5
        Me.txtWORK_ADD_5.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtWORK_ADD_5.UpperCase = False
        '
        'txtWORK_ADD_4
        '
        Me.txtWORK_ADD_4.Decimals = 0
        Me.txtWORK_ADD_4.Location = New System.Drawing.Point(163, 138)
        Me.txtWORK_ADD_4.Margin = New System.Windows.Forms.Padding(0)
        Me.txtWORK_ADD_4.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtWORK_ADD_4.MaxLength = 40
        Me.txtWORK_ADD_4.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtWORK_ADD_4.Name = "txtWORK_ADD_4"
        Me.txtWORK_ADD_4.Negatives = True
        Me.txtWORK_ADD_4.Size = New System.Drawing.Size(249, 21)
        Me.txtWORK_ADD_4.TabIndex = 4
        Me.txtWORK_ADD_4.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtWORK_ADD_4.UpperCase = False
        '
        'txtWORK_ADD_3
        '
        Me.txtWORK_ADD_3.Decimals = 0
        Me.txtWORK_ADD_3.Location = New System.Drawing.Point(163, 111)
        Me.txtWORK_ADD_3.Margin = New System.Windows.Forms.Padding(0)
        Me.txtWORK_ADD_3.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtWORK_ADD_3.MaxLength = 40
        Me.txtWORK_ADD_3.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtWORK_ADD_3.Name = "txtWORK_ADD_3"
        Me.txtWORK_ADD_3.Negatives = True
        Me.txtWORK_ADD_3.Size = New System.Drawing.Size(249, 21)
        Me.txtWORK_ADD_3.TabIndex = 3
        Me.txtWORK_ADD_3.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtWORK_ADD_3.UpperCase = False
        '
        'txtWORK_ADD_2
        '
        Me.txtWORK_ADD_2.Decimals = 0
        Me.txtWORK_ADD_2.Location = New System.Drawing.Point(163, 84)
        Me.txtWORK_ADD_2.Margin = New System.Windows.Forms.Padding(0)
        Me.txtWORK_ADD_2.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtWORK_ADD_2.MaxLength = 40
        Me.txtWORK_ADD_2.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtWORK_ADD_2.Name = "txtWORK_ADD_2"
        Me.txtWORK_ADD_2.Negatives = True
        Me.txtWORK_ADD_2.Size = New System.Drawing.Size(249, 21)
        Me.txtWORK_ADD_2.TabIndex = 2
        Me.txtWORK_ADD_2.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtWORK_ADD_2.UpperCase = False
        '
        'txtWORK_ADD_1
        '
        Me.txtWORK_ADD_1.Decimals = 0
        Me.txtWORK_ADD_1.Location = New System.Drawing.Point(163, 57)
        Me.txtWORK_ADD_1.Margin = New System.Windows.Forms.Padding(0)
        Me.txtWORK_ADD_1.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtWORK_ADD_1.MaxLength = 40
        Me.txtWORK_ADD_1.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtWORK_ADD_1.Name = "txtWORK_ADD_1"
        Me.txtWORK_ADD_1.Negatives = True
        Me.txtWORK_ADD_1.Size = New System.Drawing.Size(249, 21)
        Me.txtWORK_ADD_1.TabIndex = 1
        Me.txtWORK_ADD_1.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtWORK_ADD_1.UpperCase = False
        '
        'dtpDIS_DATE_DIAG
        '
        Me.dtpDIS_DATE_DIAG.Location = New System.Drawing.Point(596, 30)
        Me.dtpDIS_DATE_DIAG.Name = "dtpDIS_DATE_DIAG"
        Me.dtpDIS_DATE_DIAG.Size = New System.Drawing.Size(83, 21)
        Me.dtpDIS_DATE_DIAG.TabIndex = 10
        Me.dtpDIS_DATE_DIAG.Value = New Date(0)
        '
        'ddlEMP_TYPE
        '
        Me.ddlEMP_TYPE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlEMP_TYPE.FormattingEnabled = True
        Me.ddlEMP_TYPE.Location = New System.Drawing.Point(163, 30)
        Me.ddlEMP_TYPE.Name = "ddlEMP_TYPE"
        Me.ddlEMP_TYPE.Size = New System.Drawing.Size(234, 21)
        Me.ddlEMP_TYPE.TabIndex = 0
        '
        'txtDIS_ID
        '
        Me.txtDIS_ID.AutoSize = True
        Me.txtDIS_ID.Enabled = False
        Me.txtDIS_ID.Entity = "PNLEMPACD"
        Me.txtDIS_ID.Field = "DIS_ID"
        Me.txtDIS_ID.IgnoreLeavers = False
        Me.txtDIS_ID.Location = New System.Drawing.Point(163, 300)
        Me.txtDIS_ID.Mode = Nothing
        Me.txtDIS_ID.Name = "txtDIS_ID"
        Me.txtDIS_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtDIS_ID.TabIndex = 9
        Me.txtDIS_ID.Where = Nothing
        Me.txtDIS_ID.XRef = Nothing
        '
        'ddlSEX_ID
        '
        Me.ddlSEX_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlSEX_ID.FormattingEnabled = True
        Me.ddlSEX_ID.Location = New System.Drawing.Point(163, 246)
        Me.ddlSEX_ID.Name = "ddlSEX_ID"
        Me.ddlSEX_ID.Size = New System.Drawing.Size(106, 21)
        Me.ddlSEX_ID.TabIndex = 8
        '
        'cmdDIS_NOTE_ID
        '
        Me.cmdDIS_NOTE_ID.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDIS_NOTE_ID.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDIS_NOTE_ID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDIS_NOTE_ID.Location = New System.Drawing.Point(816, 246)
        Me.cmdDIS_NOTE_ID.Name = "cmdDIS_NOTE_ID"
        Me.cmdDIS_NOTE_ID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDIS_NOTE_ID.Size = New System.Drawing.Size(29, 21)
        Me.cmdDIS_NOTE_ID.TabIndex = 19
        Me.cmdDIS_NOTE_ID.Text = "..."
        Me.cmdDIS_NOTE_ID.UseVisualStyleBackColor = False
        '
        'lblALT_ADD_ID
        '
        Me.lblALT_ADD_ID.AutoSize = True
        Me.lblALT_ADD_ID.Location = New System.Drawing.Point(10, 60)
        Me.lblALT_ADD_ID.Name = "lblALT_ADD_ID"
        Me.lblALT_ADD_ID.Size = New System.Drawing.Size(74, 13)
        Me.lblALT_ADD_ID.TabIndex = 65
        Me.lblALT_ADD_ID.Tag = "PNLEMPACD"
        Me.lblALT_ADD_ID.Text = "Work Address"
        '
        'lblWORK_PCODE
        '
        Me.lblWORK_PCODE.AutoSize = True
        Me.lblWORK_PCODE.Location = New System.Drawing.Point(10, 195)
        Me.lblWORK_PCODE.Name = "lblWORK_PCODE"
        Me.lblWORK_PCODE.Size = New System.Drawing.Size(84, 13)
        Me.lblWORK_PCODE.TabIndex = 64
        Me.lblWORK_PCODE.Tag = "PNLEMPACD"
        Me.lblWORK_PCODE.Text = "Work Post Code"
        '
        'lblALT_BUS_TYPE
        '
        Me.lblALT_BUS_TYPE.AutoSize = True
        Me.lblALT_BUS_TYPE.Location = New System.Drawing.Point(9, 222)
        Me.lblALT_BUS_TYPE.Name = "lblALT_BUS_TYPE"
        Me.lblALT_BUS_TYPE.Size = New System.Drawing.Size(52, 13)
        Me.lblALT_BUS_TYPE.TabIndex = 63
        Me.lblALT_BUS_TYPE.Tag = "PNLEMPACD"
        Me.lblALT_BUS_TYPE.Text = "Org Type"
        '
        'lblSEX_ID
        '
        Me.lblSEX_ID.AutoSize = True
        Me.lblSEX_ID.Location = New System.Drawing.Point(10, 249)
        Me.lblSEX_ID.Name = "lblSEX_ID"
        Me.lblSEX_ID.Size = New System.Drawing.Size(42, 13)
        Me.lblSEX_ID.TabIndex = 62
        Me.lblSEX_ID.Tag = "PNLEMPACD"
        Me.lblSEX_ID.Text = "Gender"
        '
        'lblDIS_ID
        '
        Me.lblDIS_ID.AutoSize = True
        Me.lblDIS_ID.Location = New System.Drawing.Point(10, 304)
        Me.lblDIS_ID.Name = "lblDIS_ID"
        Me.lblDIS_ID.Size = New System.Drawing.Size(47, 13)
        Me.lblDIS_ID.TabIndex = 61
        Me.lblDIS_ID.Tag = "PNLEMPACD"
        Me.lblDIS_ID.Text = "RIDDOR"
        '
        'lblDIS_DATE_DIAG
        '
        Me.lblDIS_DATE_DIAG.AutoSize = True
        Me.lblDIS_DATE_DIAG.Location = New System.Drawing.Point(497, 33)
        Me.lblDIS_DATE_DIAG.Name = "lblDIS_DATE_DIAG"
        Me.lblDIS_DATE_DIAG.Size = New System.Drawing.Size(78, 13)
        Me.lblDIS_DATE_DIAG.TabIndex = 60
        Me.lblDIS_DATE_DIAG.Tag = "PNLEMPACD"
        Me.lblDIS_DATE_DIAG.Text = "First Diag Date"
        '
        'lblDIS_DOC_NAME
        '
        Me.lblDIS_DOC_NAME.AutoSize = True
        Me.lblDIS_DOC_NAME.Location = New System.Drawing.Point(497, 60)
        Me.lblDIS_DOC_NAME.Name = "lblDIS_DOC_NAME"
        Me.lblDIS_DOC_NAME.Size = New System.Drawing.Size(69, 13)
        Me.lblDIS_DOC_NAME.TabIndex = 59
        Me.lblDIS_DOC_NAME.Tag = "PNLEMPACD"
        Me.lblDIS_DOC_NAME.Text = "Doctor Name"
        '
        'lblDIS_DOC_ADD_ID
        '
        Me.lblDIS_DOC_ADD_ID.AutoSize = True
        Me.lblDIS_DOC_ADD_ID.Location = New System.Drawing.Point(498, 87)
        Me.lblDIS_DOC_ADD_ID.Name = "lblDIS_DOC_ADD_ID"
        Me.lblDIS_DOC_ADD_ID.Size = New System.Drawing.Size(81, 13)
        Me.lblDIS_DOC_ADD_ID.TabIndex = 58
        Me.lblDIS_DOC_ADD_ID.Tag = "PNLEMPACD"
        Me.lblDIS_DOC_ADD_ID.Text = "Doctor Address"
        '
        'lblDOC_PCODE
        '
        Me.lblDOC_PCODE.AutoSize = True
        Me.lblDOC_PCODE.Location = New System.Drawing.Point(497, 222)
        Me.lblDOC_PCODE.Name = "lblDOC_PCODE"
        Me.lblDOC_PCODE.Size = New System.Drawing.Size(56, 13)
        Me.lblDOC_PCODE.TabIndex = 57
        Me.lblDOC_PCODE.Tag = "PNLEMPACD"
        Me.lblDOC_PCODE.Text = "Post Code"
        '
        'lblDIS_NOTE_ID
        '
        Me.lblDIS_NOTE_ID.AutoSize = True
        Me.lblDIS_NOTE_ID.Location = New System.Drawing.Point(497, 249)
        Me.lblDIS_NOTE_ID.Name = "lblDIS_NOTE_ID"
        Me.lblDIS_NOTE_ID.Size = New System.Drawing.Size(60, 13)
        Me.lblDIS_NOTE_ID.TabIndex = 56
        Me.lblDIS_NOTE_ID.Tag = "PNLEMPACD"
        Me.lblDIS_NOTE_ID.Text = "Description"
        '
        'lblCAP_1
        '
        Me.lblCAP_1.AutoSize = True
        Me.lblCAP_1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblCAP_1.Location = New System.Drawing.Point(10, 6)
        Me.lblCAP_1.Name = "lblCAP_1"
        Me.lblCAP_1.Size = New System.Drawing.Size(120, 13)
        Me.lblCAP_1.TabIndex = 55
        Me.lblCAP_1.Text = "Affected Person Details"
        '
        'lblCAP_2
        '
        Me.lblCAP_2.AutoSize = True
        Me.lblCAP_2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblCAP_2.Location = New System.Drawing.Point(497, 6)
        Me.lblCAP_2.Name = "lblCAP_2"
        Me.lblCAP_2.Size = New System.Drawing.Size(79, 13)
        Me.lblCAP_2.TabIndex = 54
        Me.lblCAP_2.Text = "Disease Details"
        '
        'lblEMP_TYPE
        '
        Me.lblEMP_TYPE.AutoSize = True
        Me.lblEMP_TYPE.Location = New System.Drawing.Point(10, 33)
        Me.lblEMP_TYPE.Name = "lblEMP_TYPE"
        Me.lblEMP_TYPE.Size = New System.Drawing.Size(76, 13)
        Me.lblEMP_TYPE.TabIndex = 53
        Me.lblEMP_TYPE.Tag = "PNLEMPACD"
        Me.lblEMP_TYPE.Text = "Is the person?"
        '
        'UltraExplorerBarContainerControl5
        '
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.txtREP_EMAIL)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.txtREP_ALT_TEL_NO)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.txtPHONE_HOME)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.txtPOST_CODE)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.txtadd_5)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.txtadd_4)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.txtadd_3)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.txtadd_2)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.txtadd_1)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.txtreported_by)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.dtpreported_date)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.txtREPORTED_EMP_ID)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.lblreported_date)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.lblreported_by)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.lblACC_ADD_ID)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.lblPOST_CODE)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.lblPHONE_HOME)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.lblreported_emp_id)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.lblREP_ALT_TEL_NO)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.lblREP_EMAIL)
        Me.UltraExplorerBarContainerControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl5.Name = "UltraExplorerBarContainerControl5"
        Me.UltraExplorerBarContainerControl5.Size = New System.Drawing.Size(873, 215)
        Me.UltraExplorerBarContainerControl5.TabIndex = 4
        Me.UltraExplorerBarContainerControl5.Visible = False
        '
        'txtREP_EMAIL
        '
        Me.txtREP_EMAIL.Decimals = 0
        Me.txtREP_EMAIL.Location = New System.Drawing.Point(596, 165)
        Me.txtREP_EMAIL.Margin = New System.Windows.Forms.Padding(0)
        Me.txtREP_EMAIL.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtREP_EMAIL.MaxLength = 100
        Me.txtREP_EMAIL.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtREP_EMAIL.Name = "txtREP_EMAIL"
        Me.txtREP_EMAIL.Negatives = True
        Me.txtREP_EMAIL.Size = New System.Drawing.Size(249, 21)
        Me.txtREP_EMAIL.TabIndex = 11
        Me.txtREP_EMAIL.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtREP_EMAIL.UpperCase = False
        '
        'txtREP_ALT_TEL_NO
        '
        Me.txtREP_ALT_TEL_NO.Decimals = 0
        Me.txtREP_ALT_TEL_NO.Location = New System.Drawing.Point(596, 138)
        Me.txtREP_ALT_TEL_NO.Margin = New System.Windows.Forms.Padding(0)
        Me.txtREP_ALT_TEL_NO.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtREP_ALT_TEL_NO.MaxLength = 15
        Me.txtREP_ALT_TEL_NO.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtREP_ALT_TEL_NO.Name = "txtREP_ALT_TEL_NO"
        Me.txtREP_ALT_TEL_NO.Negatives = False
        Me.txtREP_ALT_TEL_NO.Size = New System.Drawing.Size(127, 21)
        Me.txtREP_ALT_TEL_NO.TabIndex = 10
        Me.txtREP_ALT_TEL_NO.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtREP_ALT_TEL_NO.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtREP_ALT_TEL_NO.UpperCase = False
        '
        'txtPHONE_HOME
        '
        Me.txtPHONE_HOME.Decimals = 0
        Me.txtPHONE_HOME.Location = New System.Drawing.Point(596, 110)
        Me.txtPHONE_HOME.Margin = New System.Windows.Forms.Padding(0)
        Me.txtPHONE_HOME.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtPHONE_HOME.MaxLength = 15
        Me.txtPHONE_HOME.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtPHONE_HOME.Name = "txtPHONE_HOME"
        Me.txtPHONE_HOME.Negatives = False
        Me.txtPHONE_HOME.Size = New System.Drawing.Size(127, 21)
        Me.txtPHONE_HOME.TabIndex = 9
        Me.txtPHONE_HOME.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPHONE_HOME.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtPHONE_HOME.UpperCase = False
        '
        'txtPOST_CODE
        '
        Me.txtPOST_CODE.Decimals = 0
        Me.txtPOST_CODE.Location = New System.Drawing.Point(596, 83)
        Me.txtPOST_CODE.Margin = New System.Windows.Forms.Padding(0)
        Me.txtPOST_CODE.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtPOST_CODE.MaxLength = 8
        Me.txtPOST_CODE.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtPOST_CODE.Name = "txtPOST_CODE"
        Me.txtPOST_CODE.Negatives = True
        Me.txtPOST_CODE.Size = New System.Drawing.Size(79, 21)
        Me.txtPOST_CODE.TabIndex = 8
        Me.txtPOST_CODE.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtPOST_CODE.UpperCase = True
        '
        'txtadd_5
        '
        Me.txtadd_5.Decimals = 0
        Me.txtadd_5.Location = New System.Drawing.Point(163, 193)
        Me.txtadd_5.Margin = New System.Windows.Forms.Padding(0)
        Me.txtadd_5.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtadd_5.MaxLength = 40
        Me.txtadd_5.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtadd_5.Name = "txtadd_5"
        Me.txtadd_5.Negatives = True
        Me.txtadd_5.Size = New System.Drawing.Size(249, 21)
        Me.txtadd_5.TabIndex = 7
        Me.txtadd_5.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtadd_5.UpperCase = False
        '
        'txtadd_4
        '
        Me.txtadd_4.Decimals = 0
        Me.txtadd_4.Location = New System.Drawing.Point(163, 166)
        Me.txtadd_4.Margin = New System.Windows.Forms.Padding(0)
        Me.txtadd_4.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtadd_4.MaxLength = 40
        Me.txtadd_4.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtadd_4.Name = "txtadd_4"
        Me.txtadd_4.Negatives = True
        Me.txtadd_4.Size = New System.Drawing.Size(249, 21)
        Me.txtadd_4.TabIndex = 6
        Me.txtadd_4.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtadd_4.UpperCase = False
        '
        'txtadd_3
        '
        Me.txtadd_3.Decimals = 0
        Me.txtadd_3.Location = New System.Drawing.Point(163, 139)
        Me.txtadd_3.Margin = New System.Windows.Forms.Padding(0)
        Me.txtadd_3.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtadd_3.MaxLength = 40
        Me.txtadd_3.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtadd_3.Name = "txtadd_3"
        Me.txtadd_3.Negatives = True
        Me.txtadd_3.Size = New System.Drawing.Size(249, 21)
        Me.txtadd_3.TabIndex = 5
        Me.txtadd_3.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtadd_3.UpperCase = False
        '
        'txtadd_2
        '
        Me.txtadd_2.Decimals = 0
        Me.txtadd_2.Location = New System.Drawing.Point(164, 112)
        Me.txtadd_2.Margin = New System.Windows.Forms.Padding(0)
        Me.txtadd_2.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtadd_2.MaxLength = 40
        Me.txtadd_2.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtadd_2.Name = "txtadd_2"
        Me.txtadd_2.Negatives = True
        Me.txtadd_2.Size = New System.Drawing.Size(249, 21)
        Me.txtadd_2.TabIndex = 4
        Me.txtadd_2.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtadd_2.UpperCase = False
        '
        'txtadd_1
        '
        Me.txtadd_1.Decimals = 0
        Me.txtadd_1.Location = New System.Drawing.Point(163, 85)
        Me.txtadd_1.Margin = New System.Windows.Forms.Padding(0)
        Me.txtadd_1.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtadd_1.MaxLength = 40
        Me.txtadd_1.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtadd_1.Name = "txtadd_1"
        Me.txtadd_1.Negatives = True
        Me.txtadd_1.Size = New System.Drawing.Size(249, 21)
        Me.txtadd_1.TabIndex = 3
        Me.txtadd_1.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtadd_1.UpperCase = False
        '
        'txtreported_by
        '
        Me.txtreported_by.Decimals = 0
        Me.txtreported_by.Location = New System.Drawing.Point(163, 58)
        Me.txtreported_by.Margin = New System.Windows.Forms.Padding(0)
        Me.txtreported_by.MaximumSize = New System.Drawing.Size(5000, 21)
        Me.txtreported_by.MaxLength = 40
        Me.txtreported_by.MinimumSize = New System.Drawing.Size(4, 21)
        Me.txtreported_by.Name = "txtreported_by"
        Me.txtreported_by.Negatives = True
        Me.txtreported_by.Size = New System.Drawing.Size(249, 21)
        Me.txtreported_by.TabIndex = 2
        Me.txtreported_by.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Normal
        Me.txtreported_by.UpperCase = False
        '
        'dtpreported_date
        '
        Me.dtpreported_date.Location = New System.Drawing.Point(163, 2)
        Me.dtpreported_date.Name = "dtpreported_date"
        Me.dtpreported_date.Size = New System.Drawing.Size(83, 21)
        Me.dtpreported_date.TabIndex = 0
        Me.dtpreported_date.Value = New Date(0)
        '
        'txtREPORTED_EMP_ID
        '
        Me.txtREPORTED_EMP_ID.AutoSize = True
        Me.txtREPORTED_EMP_ID.Enabled = False
        Me.txtREPORTED_EMP_ID.Entity = "ADMUSER"
        Me.txtREPORTED_EMP_ID.Field = "EMP_ID"
        Me.txtREPORTED_EMP_ID.IgnoreLeavers = False
        Me.txtREPORTED_EMP_ID.Location = New System.Drawing.Point(163, 28)
        Me.txtREPORTED_EMP_ID.Mode = Nothing
        Me.txtREPORTED_EMP_ID.Name = "txtREPORTED_EMP_ID"
        Me.txtREPORTED_EMP_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtREPORTED_EMP_ID.TabIndex = 1
        Me.txtREPORTED_EMP_ID.Where = Nothing
        Me.txtREPORTED_EMP_ID.XRef = Nothing
        '
        'lblreported_date
        '
        Me.lblreported_date.AutoSize = True
        Me.lblreported_date.Location = New System.Drawing.Point(10, 6)
        Me.lblreported_date.Name = "lblreported_date"
        Me.lblreported_date.Size = New System.Drawing.Size(78, 13)
        Me.lblreported_date.TabIndex = 40
        Me.lblreported_date.Tag = "PNLEMPACD"
        Me.lblreported_date.Text = "Reported Date"
        '
        'lblreported_by
        '
        Me.lblreported_by.AutoSize = True
        Me.lblreported_by.Location = New System.Drawing.Point(10, 60)
        Me.lblreported_by.Name = "lblreported_by"
        Me.lblreported_by.Size = New System.Drawing.Size(34, 13)
        Me.lblreported_by.TabIndex = 39
        Me.lblreported_by.Tag = "PNLEMPACD"
        Me.lblreported_by.Text = "Name"
        '
        'lblACC_ADD_ID
        '
        Me.lblACC_ADD_ID.AutoSize = True
        Me.lblACC_ADD_ID.Location = New System.Drawing.Point(10, 87)
        Me.lblACC_ADD_ID.Name = "lblACC_ADD_ID"
        Me.lblACC_ADD_ID.Size = New System.Drawing.Size(46, 13)
        Me.lblACC_ADD_ID.TabIndex = 38
        Me.lblACC_ADD_ID.Tag = "PNLEMPACD"
        Me.lblACC_ADD_ID.Text = "Address"
        '
        'lblPOST_CODE
        '
        Me.lblPOST_CODE.AutoSize = True
        Me.lblPOST_CODE.Location = New System.Drawing.Point(497, 87)
        Me.lblPOST_CODE.Name = "lblPOST_CODE"
        Me.lblPOST_CODE.Size = New System.Drawing.Size(56, 13)
        Me.lblPOST_CODE.TabIndex = 37
        Me.lblPOST_CODE.Tag = "PNLEMPACD"
        Me.lblPOST_CODE.Text = "Post Code"
        '
        'lblPHONE_HOME
        '
        Me.lblPHONE_HOME.AutoSize = True
        Me.lblPHONE_HOME.Location = New System.Drawing.Point(497, 114)
        Me.lblPHONE_HOME.Name = "lblPHONE_HOME"
        Me.lblPHONE_HOME.Size = New System.Drawing.Size(37, 13)
        Me.lblPHONE_HOME.TabIndex = 36
        Me.lblPHONE_HOME.Tag = "PNLEMPACD"
        Me.lblPHONE_HOME.Text = "Tel No"
        '
        'lblreported_emp_id
        '
        Me.lblreported_emp_id.AutoSize = True
        Me.lblreported_emp_id.Location = New System.Drawing.Point(10, 33)
        Me.lblreported_emp_id.Name = "lblreported_emp_id"
        Me.lblreported_emp_id.Size = New System.Drawing.Size(53, 13)
        Me.lblreported_emp_id.TabIndex = 35
        Me.lblreported_emp_id.Tag = "PNLEMPACD"
        Me.lblreported_emp_id.Text = "Employee"
        '
        'lblREP_ALT_TEL_NO
        '
        Me.lblREP_ALT_TEL_NO.AutoSize = True
        Me.lblREP_ALT_TEL_NO.Location = New System.Drawing.Point(498, 141)
        Me.lblREP_ALT_TEL_NO.Name = "lblREP_ALT_TEL_NO"
        Me.lblREP_ALT_TEL_NO.Size = New System.Drawing.Size(53, 13)
        Me.lblREP_ALT_TEL_NO.TabIndex = 34
        Me.lblREP_ALT_TEL_NO.Tag = "PNLEMPACD"
        Me.lblREP_ALT_TEL_NO.Text = "Alt Tel No"
        '
        'lblREP_EMAIL
        '
        Me.lblREP_EMAIL.AutoSize = True
        Me.lblREP_EMAIL.Location = New System.Drawing.Point(497, 168)
        Me.lblREP_EMAIL.Name = "lblREP_EMAIL"
        Me.lblREP_EMAIL.Size = New System.Drawing.Size(31, 13)
        Me.lblREP_EMAIL.TabIndex = 33
        Me.lblREP_EMAIL.Tag = "PNLEMPACD"
        Me.lblREP_EMAIL.Text = "Email"
        '
        'UltraExplorerBarContainerControl6
        '
        Me.UltraExplorerBarContainerControl6.Controls.Add(Me.CostGridButtons)
        Me.UltraExplorerBarContainerControl6.Controls.Add(Me.gexCost)
        Me.UltraExplorerBarContainerControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl6.Name = "UltraExplorerBarContainerControl6"
        Me.UltraExplorerBarContainerControl6.Size = New System.Drawing.Size(873, 185)
        Me.UltraExplorerBarContainerControl6.TabIndex = 5
        Me.UltraExplorerBarContainerControl6.Visible = False
        '
        'CostGridButtons
        '
        Me.CostGridButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.CostGridButtons.Location = New System.Drawing.Point(0, 0)
        Me.CostGridButtons.Name = "CostGridButtons"
        Me.CostGridButtons.Size = New System.Drawing.Size(873, 50)
        Me.CostGridButtons.TabIndex = 0
        '
        'gexCost
        '
        Me.gexCost.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexCost.Location = New System.Drawing.Point(0, 56)
        Me.gexCost.Name = "gexCost"
        Me.gexCost.Size = New System.Drawing.Size(870, 126)
        Me.gexCost.TabIndex = 1
        '
        'UltraExplorerBarContainerControl7
        '
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.ActionGridButtons)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.gexAction)
        Me.UltraExplorerBarContainerControl7.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl7.Name = "UltraExplorerBarContainerControl7"
        Me.UltraExplorerBarContainerControl7.Size = New System.Drawing.Size(873, 185)
        Me.UltraExplorerBarContainerControl7.TabIndex = 6
        Me.UltraExplorerBarContainerControl7.Visible = False
        '
        'ActionGridButtons
        '
        Me.ActionGridButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.ActionGridButtons.Location = New System.Drawing.Point(0, 0)
        Me.ActionGridButtons.Name = "ActionGridButtons"
        Me.ActionGridButtons.Size = New System.Drawing.Size(873, 50)
        Me.ActionGridButtons.TabIndex = 0
        '
        'gexAction
        '
        Me.gexAction.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexAction.Location = New System.Drawing.Point(0, 56)
        Me.gexAction.Name = "gexAction"
        Me.gexAction.Size = New System.Drawing.Size(870, 126)
        Me.gexAction.TabIndex = 1
        '
        'UltraExplorerBarContainerControl8
        '
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.WitnessGridButtons)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.gexWitness)
        Me.UltraExplorerBarContainerControl8.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl8.Name = "UltraExplorerBarContainerControl8"
        Me.UltraExplorerBarContainerControl8.Size = New System.Drawing.Size(873, 185)
        Me.UltraExplorerBarContainerControl8.TabIndex = 7
        Me.UltraExplorerBarContainerControl8.Visible = False
        '
        'WitnessGridButtons
        '
        Me.WitnessGridButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.WitnessGridButtons.Location = New System.Drawing.Point(0, 0)
        Me.WitnessGridButtons.Name = "WitnessGridButtons"
        Me.WitnessGridButtons.Size = New System.Drawing.Size(873, 50)
        Me.WitnessGridButtons.TabIndex = 0
        '
        'gexWitness
        '
        Me.gexWitness.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexWitness.Location = New System.Drawing.Point(0, 56)
        Me.gexWitness.Name = "gexWitness"
        Me.gexWitness.Size = New System.Drawing.Size(870, 126)
        Me.gexWitness.TabIndex = 1
        '
        'frmAccidentRecord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(939, 507)
        Me.Name = "frmAccidentRecord"
        Me.Text = "Accident Record"
        CType(Me.ControlGroups, ComponentModel.ISupportInitialize).EndInit()
        Me.ControlGroups.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl1.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl1.PerformLayout()
        Me.UltraExplorerBarContainerControl2.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tstMain.ResumeLayout(False)
        Me.tstMain.PerformLayout()
        Me.UltraExplorerBarContainerControl3.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl3.PerformLayout()
        Me.UltraExplorerBarContainerControl4.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl4.PerformLayout()
        Me.UltraExplorerBarContainerControl5.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl5.PerformLayout()
        Me.UltraExplorerBarContainerControl6.ResumeLayout(False)
        CType(Me.gexCost, ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBarContainerControl7.ResumeLayout(False)
        CType(Me.gexAction, ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBarContainerControl8.ResumeLayout(False)
        CType(Me.gexWitness, ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
