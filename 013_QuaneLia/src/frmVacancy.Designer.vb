Partial Class frmVacancy
    Inherits GarraRia.frmDrarovikMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup9 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Me.UltraExplorerBarContainerControl1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.cboADVERTISEMENT_METHOD = New System.Windows.Forms.ComboBox()
        Me.lblADVERTISEMENT_METHOD = New GarraRia.DrarovikLabel()
        Me.txtWEEKS_PER_YEAR = New System.Windows.Forms.NumericUpDown()
        Me.txtSAL_MAX = New GarraRia.DrarovikTextBox()
        Me.lblSAL_MAX = New GarraRia.DrarovikLabel()
        Me.txtSAL_MIN = New GarraRia.DrarovikTextBox()
        Me.lblSAL_MIN = New GarraRia.DrarovikLabel()
        Me.txtWTE_FACTOR = New GarraRia.DrarovikTextBox()
        Me.cboWTE_ID = New System.Windows.Forms.ComboBox()
        Me.txtHOURS = New GarraRia.DrarovikTextBox()
        Me.cboSCALE_POINT = New System.Windows.Forms.ComboBox()
        Me.txtGRADE_ID = New GarraRia.DrarovikXref()
        Me.txtPAY_CAT_ID = New GarraRia.DrarovikXref()
        Me.txtLOC_ID = New GarraRia.DrarovikXref()
        Me.txtDEPT_ID = New GarraRia.DrarovikXref()
        Me.txtREFERENCE_ID = New GarraRia.DrarovikTextBox()
        Me.txtJOB_ID = New GarraRia.DrarovikXref()
        Me.cboCURRENT_ID = New System.Windows.Forms.ComboBox()
        Me.txtPOST_REF_ID = New GarraRia.DrarovikTextBox()
        Me.txtDESCRIPTION = New GarraRia.DrarovikTextBox()
        Me.txtCODE_ID = New GarraRia.DrarovikTextBox()
        Me.lblWTE_FACTOR = New GarraRia.DrarovikLabel()
        Me.lblWTE_ID = New GarraRia.DrarovikLabel()
        Me.lblWEEKS_PER_YEAR = New GarraRia.DrarovikLabel()
        Me.lblHOURS = New GarraRia.DrarovikLabel()
        Me.lblREFERENCE_ID = New GarraRia.DrarovikLabel()
        Me.lblPOST_REF_ID = New GarraRia.DrarovikLabel()
        Me.lblCURRENT_ID = New GarraRia.DrarovikLabel()
        Me.lblSCALE_POINT = New GarraRia.DrarovikLabel()
        Me.lblGRADE_ID = New GarraRia.DrarovikLabel()
        Me.lblPAY_CAT_ID = New GarraRia.DrarovikLabel()
        Me.lblLOC_ID = New GarraRia.DrarovikLabel()
        Me.lblDEPT_ID = New GarraRia.DrarovikLabel()
        Me.lblJOB_ID = New GarraRia.DrarovikLabel()
        Me.lblCODE_ID = New GarraRia.DrarovikLabel()
        Me.UltraExplorerBarContainerControl2 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.dtpCON_END_DATE = New GarraRia.DrarovikDate()
        Me.dtpCON_START_DATE = New GarraRia.DrarovikDate()
        Me.dtpFILL_DATE = New GarraRia.DrarovikDate()
        Me.dtpINT_DATE = New GarraRia.DrarovikDate()
        Me.dtpDATE_ADV = New GarraRia.DrarovikDate()
        Me.dtpAPPOINT_DATE = New GarraRia.DrarovikDate()
        Me.dtpCLOSING_DATE = New GarraRia.DrarovikDate()
        Me.dtpAPPDATE = New GarraRia.DrarovikDate()
        Me.lblCON_END_DATE = New GarraRia.DrarovikLabel()
        Me.lblCON_START_DATE = New GarraRia.DrarovikLabel()
        Me.lblFILL_DATE = New GarraRia.DrarovikLabel()
        Me.lblINT_DATE = New GarraRia.DrarovikLabel()
        Me.lblDATE_ADV = New GarraRia.DrarovikLabel()
        Me.lblAPPOINT_DATE = New GarraRia.DrarovikLabel()
        Me.lblCLOSING_DATE = New GarraRia.DrarovikLabel()
        Me.lblAPPDATE = New GarraRia.DrarovikLabel()
        Me.UltraExplorerBarContainerControl7 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.txtNOTE_ID = New System.Windows.Forms.TextBox()
        Me.txtCON_TYPE_ID = New GarraRia.DrarovikXref()
        Me.txtEMPLOY_ID = New GarraRia.DrarovikXref()
        Me.txtEMP_TYPE = New GarraRia.DrarovikXref()
        Me.lblCON_TYPE_ID = New GarraRia.DrarovikLabel()
        Me.lblEMPLOY_ID = New GarraRia.DrarovikLabel()
        Me.lblEMP_TYPE = New GarraRia.DrarovikLabel()
        Me.txtJOB_GROUP_ID = New GarraRia.DrarovikXref()
        Me.txtSOC_ID = New GarraRia.DrarovikXref()
        Me.txtANALYSIS_ID = New GarraRia.DrarovikXref()
        Me.lblJOB_GROUP_ID = New GarraRia.DrarovikLabel()
        Me.lblSOC_ID = New GarraRia.DrarovikLabel()
        Me.lblANALYSIS_ID = New GarraRia.DrarovikLabel()
        Me.UltraExplorerBarContainerControl5 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.cmdAttachStages = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdStage = New System.Windows.Forms.Button()
        Me.optEmpty = New System.Windows.Forms.RadioButton()
        Me.optSelected = New System.Windows.Forms.RadioButton()
        Me.tstSaveInterviewTemplate = New System.Windows.Forms.ToolStrip()
        Me.cmdSaveIT = New System.Windows.Forms.ToolStripButton()
        Me.StagesAddRemoveButtons = New GarraRia.DrarovikAddRemButtons()
        Me.lblTEMPLATE_ID = New GarraRia.DrarovikLabel()
        Me.lblSELECTED = New GarraRia.DrarovikLabel()
        Me.lblALL = New GarraRia.DrarovikLabel()
        Me.lstTEMPLATE_ID = New System.Windows.Forms.ListBox()
        Me.lstSELECTED = New System.Windows.Forms.ListBox()
        Me.lstALL = New System.Windows.Forms.ListBox()
        Me.UltraExplorerBarContainerControl4 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.ResourcesGridButtons = New GarraRia.DrarovikGridButtons()
        Me.gexResources = New Janus.Windows.GridEX.GridEX()
        Me.UltraExplorerBarContainerControl3 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.cmdAppForm = New System.Windows.Forms.Button()
        Me.cmdCandStage = New System.Windows.Forms.Button()
        Me.cmdAttachCandidates = New System.Windows.Forms.Button()
        Me.CandidateGridButtons = New GarraRia.DrarovikGridButtons()
        Me.gexCandidates = New Janus.Windows.GridEX.GridEX()
        Me.UltraExplorerBarContainerControl6 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.InterviewsGridButtons = New GarraRia.DrarovikGridButtons()
        Me.gexInterviews = New Janus.Windows.GridEX.GridEX()
        Me.UltraExplorerBarContainerControl8 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.ddlAPP_TEMPLATE_ID = New System.Windows.Forms.ComboBox()
        Me.DrarovikLabel9 = New GarraRia.DrarovikLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ddlCANDIDATE_COMMON_DETAILS = New System.Windows.Forms.ComboBox()
        Me.ddlCANDIDATE_FURTHER_DETAILS = New System.Windows.Forms.ComboBox()
        Me.ddlCANDIDATE_REFERENCES_ID = New System.Windows.Forms.ComboBox()
        Me.ddlCANDIDATE_EXPERIENCE_ID = New System.Windows.Forms.ComboBox()
        Me.DrarovikLabel7 = New GarraRia.DrarovikLabel()
        Me.DrarovikLabel8 = New GarraRia.DrarovikLabel()
        Me.ddlCANDIDATE_CREDENTIALS_ID = New System.Windows.Forms.ComboBox()
        Me.ddlCANDIDATE_PROFILE_ID = New System.Windows.Forms.ComboBox()
        Me.DrarovikLabel5 = New GarraRia.DrarovikLabel()
        Me.DrarovikLabel6 = New GarraRia.DrarovikLabel()
        Me.ddlVACANCY_DETAIL_ID = New System.Windows.Forms.ComboBox()
        Me.ddlVACANCY_SUMMARY_ID = New System.Windows.Forms.ComboBox()
        Me.DrarovikLabel4 = New GarraRia.DrarovikLabel()
        Me.DrarovikLabel1 = New GarraRia.DrarovikLabel()
        Me.DrarovikLabel2 = New GarraRia.DrarovikLabel()
        Me.DrarovikLabel3 = New GarraRia.DrarovikLabel()
        Me.UltraExplorerBarContainerControl9 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.txtGROUP_ID = New GarraRia.DrarovikXref()
        Me.lblGROUP_ID = New GarraRia.DrarovikLabel()
        Me.txtRECRUIT_ID = New GarraRia.DrarovikXref()
        Me.txtADMIN_ID = New GarraRia.DrarovikXref()
        Me.lblRECRUIT_ID = New GarraRia.DrarovikLabel()
        Me.lblADMIN_ID = New GarraRia.DrarovikLabel()
        Me.txtALT_MAN_ID = New GarraRia.DrarovikXref()
        Me.lblALT_MAN_ID = New GarraRia.DrarovikLabel()
        Me.txtMAN_ID = New GarraRia.DrarovikXref()
        Me.lblMAN_ID = New GarraRia.DrarovikLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblMessages = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtORIGINAL_POST_REF = New GarraRia.DrarovikTextBox()
        Me.lblORIGINAL_POST_REF = New GarraRia.DrarovikLabel()
        Me.chkRE_ADVERTISEMENT = New System.Windows.Forms.CheckBox()
        Me.lblRE_ADVERTISEMENT = New GarraRia.DrarovikLabel()
        CType(Me.ControlGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ControlGroups.SuspendLayout()
        Me.UltraExplorerBarContainerControl1.SuspendLayout()
        CType(Me.txtWEEKS_PER_YEAR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBarContainerControl2.SuspendLayout()
        Me.UltraExplorerBarContainerControl7.SuspendLayout()
        Me.UltraExplorerBarContainerControl5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tstSaveInterviewTemplate.SuspendLayout()
        Me.UltraExplorerBarContainerControl4.SuspendLayout()
        CType(Me.gexResources, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBarContainerControl3.SuspendLayout()
        CType(Me.gexCandidates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBarContainerControl6.SuspendLayout()
        CType(Me.gexInterviews, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBarContainerControl8.SuspendLayout()
        Me.UltraExplorerBarContainerControl9.SuspendLayout()
        Me.Panel1.SuspendLayout()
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
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl9)
        UltraExplorerBarGroup1.Container = Me.UltraExplorerBarContainerControl1
        UltraExplorerBarGroup1.Settings.ContainerHeight = 563
        UltraExplorerBarGroup1.Text = "Details"
        UltraExplorerBarGroup2.Container = Me.UltraExplorerBarContainerControl2
        UltraExplorerBarGroup2.Expanded = False
        UltraExplorerBarGroup2.Settings.ContainerHeight = 220
        UltraExplorerBarGroup2.Text = "Key Dates"
        UltraExplorerBarGroup3.Container = Me.UltraExplorerBarContainerControl7
        UltraExplorerBarGroup3.Expanded = False
        UltraExplorerBarGroup3.Settings.ContainerHeight = 170
        UltraExplorerBarGroup3.Text = "Other Characteristics"
        UltraExplorerBarGroup4.Container = Me.UltraExplorerBarContainerControl5
        UltraExplorerBarGroup4.Expanded = False
        UltraExplorerBarGroup4.Settings.ContainerHeight = 300
        UltraExplorerBarGroup4.Text = "Stages"
        UltraExplorerBarGroup5.Container = Me.UltraExplorerBarContainerControl4
        UltraExplorerBarGroup5.Expanded = False
        UltraExplorerBarGroup5.Settings.ContainerHeight = 185
        UltraExplorerBarGroup5.Text = "Resources"
        UltraExplorerBarGroup6.Container = Me.UltraExplorerBarContainerControl3
        UltraExplorerBarGroup6.Expanded = False
        UltraExplorerBarGroup6.Settings.ContainerHeight = 320
        UltraExplorerBarGroup6.Text = "Candidates"
        UltraExplorerBarGroup7.Container = Me.UltraExplorerBarContainerControl6
        UltraExplorerBarGroup7.Expanded = False
        UltraExplorerBarGroup7.Settings.ContainerHeight = 185
        UltraExplorerBarGroup7.Text = "Interviews"
        UltraExplorerBarGroup8.Container = Me.UltraExplorerBarContainerControl8
        UltraExplorerBarGroup8.Expanded = False
        UltraExplorerBarGroup8.Key = "CandidateCapture"
        UltraExplorerBarGroup8.Settings.ContainerHeight = 304
        UltraExplorerBarGroup8.Text = "Candidate Capture"
        UltraExplorerBarGroup9.Container = Me.UltraExplorerBarContainerControl9
        UltraExplorerBarGroup9.Expanded = False
        UltraExplorerBarGroup9.Settings.ContainerHeight = 150
        UltraExplorerBarGroup9.Text = "Responsibilities"
        Me.ControlGroups.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1, UltraExplorerBarGroup2, UltraExplorerBarGroup3, UltraExplorerBarGroup4, UltraExplorerBarGroup5, UltraExplorerBarGroup6, UltraExplorerBarGroup7, UltraExplorerBarGroup8, UltraExplorerBarGroup9})
        Me.ControlGroups.GroupSettings.AllowDrag = Infragistics.Win.DefaultableBoolean.[False]
        Me.ControlGroups.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.BoxContainer
        Me.ControlGroups.ItemSettings.ForceSerialization = True
        Me.ControlGroups.Location = New System.Drawing.Point(0, 24)
        Me.ControlGroups.Margins.ForceSerialization = True
        Me.ControlGroups.Size = New System.Drawing.Size(939, 483)
        Me.ControlGroups.TabIndex = 0
        '
        'UltraExplorerBarContainerControl1
        '
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.chkRE_ADVERTISEMENT)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblRE_ADVERTISEMENT)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtORIGINAL_POST_REF)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblORIGINAL_POST_REF)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.cboADVERTISEMENT_METHOD)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblADVERTISEMENT_METHOD)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtWEEKS_PER_YEAR)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtSAL_MAX)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblSAL_MAX)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtSAL_MIN)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblSAL_MIN)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtWTE_FACTOR)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.cboWTE_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtHOURS)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.cboSCALE_POINT)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtGRADE_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtPAY_CAT_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtLOC_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtDEPT_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtREFERENCE_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtJOB_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.cboCURRENT_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtPOST_REF_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtDESCRIPTION)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtCODE_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblWTE_FACTOR)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblWTE_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblWEEKS_PER_YEAR)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblHOURS)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblREFERENCE_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblPOST_REF_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblCURRENT_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblSCALE_POINT)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblGRADE_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblPAY_CAT_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblLOC_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblDEPT_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblJOB_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblCODE_ID)
        Me.UltraExplorerBarContainerControl1.Location = New System.Drawing.Point(28, 47)
        Me.UltraExplorerBarContainerControl1.Name = "UltraExplorerBarContainerControl1"
        Me.UltraExplorerBarContainerControl1.Size = New System.Drawing.Size(873, 563)
        Me.UltraExplorerBarContainerControl1.TabIndex = 0
        '
        'cboADVERTISEMENT_METHOD
        '
        Me.cboADVERTISEMENT_METHOD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboADVERTISEMENT_METHOD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboADVERTISEMENT_METHOD.FormattingEnabled = True
        Me.cboADVERTISEMENT_METHOD.Location = New System.Drawing.Point(144, 225)
        Me.cboADVERTISEMENT_METHOD.Name = "cboADVERTISEMENT_METHOD"
        Me.cboADVERTISEMENT_METHOD.Size = New System.Drawing.Size(234, 21)
        Me.cboADVERTISEMENT_METHOD.TabIndex = 63
        Me.cboADVERTISEMENT_METHOD.Tag = "PNLVACANT"
        '
        'lblADVERTISEMENT_METHOD
        '
        Me.lblADVERTISEMENT_METHOD.AutoSize = True
        Me.lblADVERTISEMENT_METHOD.Location = New System.Drawing.Point(10, 228)
        Me.lblADVERTISEMENT_METHOD.Name = "lblADVERTISEMENT_METHOD"
        Me.lblADVERTISEMENT_METHOD.Size = New System.Drawing.Size(116, 13)
        Me.lblADVERTISEMENT_METHOD.TabIndex = 64
        Me.lblADVERTISEMENT_METHOD.Tag = "PNLVACANT"
        Me.lblADVERTISEMENT_METHOD.Text = "Advertisement Method"
        '
        'txtWEEKS_PER_YEAR
        '
        Me.txtWEEKS_PER_YEAR.DecimalPlaces = 5
        Me.txtWEEKS_PER_YEAR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWEEKS_PER_YEAR.Location = New System.Drawing.Point(144, 454)
        Me.txtWEEKS_PER_YEAR.Maximum = New Decimal(New Integer() {5299999, 0, 0, 327680})
        Me.txtWEEKS_PER_YEAR.Name = "txtWEEKS_PER_YEAR"
        Me.txtWEEKS_PER_YEAR.Size = New System.Drawing.Size(105, 21)
        Me.txtWEEKS_PER_YEAR.TabIndex = 14
        Me.txtWEEKS_PER_YEAR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSAL_MAX
        '
        Me.txtSAL_MAX.Decimals = 2
        Me.txtSAL_MAX.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSAL_MAX.Location = New System.Drawing.Point(144, 534)
        Me.txtSAL_MAX.Name = "txtSAL_MAX"
        Me.txtSAL_MAX.Negatives = False
        Me.txtSAL_MAX.Size = New System.Drawing.Size(105, 21)
        Me.txtSAL_MAX.TabIndex = 21
        Me.txtSAL_MAX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSAL_MAX.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Numeric
        Me.txtSAL_MAX.UpperCase = False
        '
        'lblSAL_MAX
        '
        Me.lblSAL_MAX.AutoSize = True
        Me.lblSAL_MAX.Location = New System.Drawing.Point(10, 537)
        Me.lblSAL_MAX.Name = "lblSAL_MAX"
        Me.lblSAL_MAX.Size = New System.Drawing.Size(84, 13)
        Me.lblSAL_MAX.TabIndex = 62
        Me.lblSAL_MAX.Tag = "PNLVACANT"
        Me.lblSAL_MAX.Text = "Maximum Salary"
        '
        'txtSAL_MIN
        '
        Me.txtSAL_MIN.Decimals = 2
        Me.txtSAL_MIN.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSAL_MIN.Location = New System.Drawing.Point(144, 507)
        Me.txtSAL_MIN.Name = "txtSAL_MIN"
        Me.txtSAL_MIN.Negatives = False
        Me.txtSAL_MIN.Size = New System.Drawing.Size(105, 21)
        Me.txtSAL_MIN.TabIndex = 20
        Me.txtSAL_MIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSAL_MIN.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Numeric
        Me.txtSAL_MIN.UpperCase = False
        '
        'lblSAL_MIN
        '
        Me.lblSAL_MIN.AutoSize = True
        Me.lblSAL_MIN.Location = New System.Drawing.Point(10, 510)
        Me.lblSAL_MIN.Name = "lblSAL_MIN"
        Me.lblSAL_MIN.Size = New System.Drawing.Size(80, 13)
        Me.lblSAL_MIN.TabIndex = 60
        Me.lblSAL_MIN.Tag = "PNLVACANT"
        Me.lblSAL_MIN.Text = "Minimum Salary"
        '
        'txtWTE_FACTOR
        '
        Me.txtWTE_FACTOR.Decimals = 5
        Me.txtWTE_FACTOR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWTE_FACTOR.Location = New System.Drawing.Point(144, 480)
        Me.txtWTE_FACTOR.Name = "txtWTE_FACTOR"
        Me.txtWTE_FACTOR.Negatives = True
        Me.txtWTE_FACTOR.Size = New System.Drawing.Size(105, 21)
        Me.txtWTE_FACTOR.TabIndex = 16
        Me.txtWTE_FACTOR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtWTE_FACTOR.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Numeric
        Me.txtWTE_FACTOR.UpperCase = False
        '
        'cboWTE_ID
        '
        Me.cboWTE_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWTE_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboWTE_ID.FormattingEnabled = True
        Me.cboWTE_ID.Location = New System.Drawing.Point(144, 371)
        Me.cboWTE_ID.Name = "cboWTE_ID"
        Me.cboWTE_ID.Size = New System.Drawing.Size(234, 21)
        Me.cboWTE_ID.TabIndex = 15
        Me.cboWTE_ID.Tag = "PNLVACANT"
        '
        'txtHOURS
        '
        Me.txtHOURS.Decimals = 2
        Me.txtHOURS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHOURS.Location = New System.Drawing.Point(144, 426)
        Me.txtHOURS.Name = "txtHOURS"
        Me.txtHOURS.Negatives = True
        Me.txtHOURS.Size = New System.Drawing.Size(105, 21)
        Me.txtHOURS.TabIndex = 13
        Me.txtHOURS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHOURS.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Numeric
        Me.txtHOURS.UpperCase = False
        '
        'cboSCALE_POINT
        '
        Me.cboSCALE_POINT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSCALE_POINT.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSCALE_POINT.FormattingEnabled = True
        Me.cboSCALE_POINT.Location = New System.Drawing.Point(144, 398)
        Me.cboSCALE_POINT.Name = "cboSCALE_POINT"
        Me.cboSCALE_POINT.Size = New System.Drawing.Size(234, 21)
        Me.cboSCALE_POINT.TabIndex = 12
        Me.cboSCALE_POINT.Tag = "PNLVACANT"
        '
        'txtGRADE_ID
        '
        Me.txtGRADE_ID.AutoSize = True
        Me.txtGRADE_ID.Entity = "PNLVACANT"
        Me.txtGRADE_ID.Field = "GRADE_ID"
        Me.txtGRADE_ID.IgnoreLeavers = False
        Me.txtGRADE_ID.Location = New System.Drawing.Point(144, 341)
        Me.txtGRADE_ID.Mandatory = Nothing
        Me.txtGRADE_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGRADE_ID.Mode = Nothing
        Me.txtGRADE_ID.Name = "txtGRADE_ID"
        Me.txtGRADE_ID.Size = New System.Drawing.Size(484, 32)
        Me.txtGRADE_ID.TabIndex = 11
        Me.txtGRADE_ID.Where = Nothing
        Me.txtGRADE_ID.XRef = Nothing
        Me.txtGRADE_ID.XRefString = Nothing
        '
        'txtPAY_CAT_ID
        '
        Me.txtPAY_CAT_ID.AutoSize = True
        Me.txtPAY_CAT_ID.Entity = "PNLVACANT"
        Me.txtPAY_CAT_ID.Field = "PAY_CAT_ID"
        Me.txtPAY_CAT_ID.IgnoreLeavers = False
        Me.txtPAY_CAT_ID.Location = New System.Drawing.Point(144, 198)
        Me.txtPAY_CAT_ID.Mandatory = Nothing
        Me.txtPAY_CAT_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPAY_CAT_ID.Mode = Nothing
        Me.txtPAY_CAT_ID.Name = "txtPAY_CAT_ID"
        Me.txtPAY_CAT_ID.Size = New System.Drawing.Size(484, 32)
        Me.txtPAY_CAT_ID.TabIndex = 10
        Me.txtPAY_CAT_ID.Where = Nothing
        Me.txtPAY_CAT_ID.XRef = Nothing
        Me.txtPAY_CAT_ID.XRefString = Nothing
        '
        'txtLOC_ID
        '
        Me.txtLOC_ID.AutoSize = True
        Me.txtLOC_ID.Entity = "PNLVACANT"
        Me.txtLOC_ID.Field = "LOC_ID"
        Me.txtLOC_ID.IgnoreLeavers = False
        Me.txtLOC_ID.Location = New System.Drawing.Point(144, 168)
        Me.txtLOC_ID.Mandatory = Nothing
        Me.txtLOC_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLOC_ID.Mode = Nothing
        Me.txtLOC_ID.Name = "txtLOC_ID"
        Me.txtLOC_ID.Size = New System.Drawing.Size(484, 32)
        Me.txtLOC_ID.TabIndex = 7
        Me.txtLOC_ID.Where = Nothing
        Me.txtLOC_ID.XRef = Nothing
        Me.txtLOC_ID.XRefString = Nothing
        '
        'txtDEPT_ID
        '
        Me.txtDEPT_ID.AutoSize = True
        Me.txtDEPT_ID.Entity = "PNLVACANT"
        Me.txtDEPT_ID.Field = "DEPT_ID"
        Me.txtDEPT_ID.IgnoreLeavers = False
        Me.txtDEPT_ID.Location = New System.Drawing.Point(144, 141)
        Me.txtDEPT_ID.Mandatory = Nothing
        Me.txtDEPT_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDEPT_ID.Mode = Nothing
        Me.txtDEPT_ID.Name = "txtDEPT_ID"
        Me.txtDEPT_ID.Size = New System.Drawing.Size(484, 32)
        Me.txtDEPT_ID.TabIndex = 6
        Me.txtDEPT_ID.Where = Nothing
        Me.txtDEPT_ID.XRef = Nothing
        Me.txtDEPT_ID.XRefString = Nothing
        '
        'txtREFERENCE_ID
        '
        Me.txtREFERENCE_ID.Decimals = 0
        Me.txtREFERENCE_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtREFERENCE_ID.Location = New System.Drawing.Point(144, 30)
        Me.txtREFERENCE_ID.Name = "txtREFERENCE_ID"
        Me.txtREFERENCE_ID.Negatives = True
        Me.txtREFERENCE_ID.Size = New System.Drawing.Size(123, 21)
        Me.txtREFERENCE_ID.TabIndex = 2
        Me.txtREFERENCE_ID.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Number
        Me.txtREFERENCE_ID.UpperCase = False
        '
        'txtJOB_ID
        '
        Me.txtJOB_ID.AutoSize = True
        Me.txtJOB_ID.Entity = "PNLVACANT"
        Me.txtJOB_ID.Field = "JOB_ID"
        Me.txtJOB_ID.IgnoreLeavers = False
        Me.txtJOB_ID.Location = New System.Drawing.Point(144, 84)
        Me.txtJOB_ID.Mandatory = Nothing
        Me.txtJOB_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtJOB_ID.Mode = Nothing
        Me.txtJOB_ID.Name = "txtJOB_ID"
        Me.txtJOB_ID.Size = New System.Drawing.Size(484, 32)
        Me.txtJOB_ID.TabIndex = 4
        Me.txtJOB_ID.Where = Nothing
        Me.txtJOB_ID.XRef = Nothing
        Me.txtJOB_ID.XRefString = Nothing
        '
        'cboCURRENT_ID
        '
        Me.cboCURRENT_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCURRENT_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCURRENT_ID.FormattingEnabled = True
        Me.cboCURRENT_ID.Location = New System.Drawing.Point(144, 57)
        Me.cboCURRENT_ID.Name = "cboCURRENT_ID"
        Me.cboCURRENT_ID.Size = New System.Drawing.Size(234, 21)
        Me.cboCURRENT_ID.TabIndex = 3
        Me.cboCURRENT_ID.Tag = "PNLVACANT"
        '
        'txtPOST_REF_ID
        '
        Me.txtPOST_REF_ID.Decimals = 0
        Me.txtPOST_REF_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPOST_REF_ID.Location = New System.Drawing.Point(144, 114)
        Me.txtPOST_REF_ID.Name = "txtPOST_REF_ID"
        Me.txtPOST_REF_ID.Negatives = True
        Me.txtPOST_REF_ID.Size = New System.Drawing.Size(81, 21)
        Me.txtPOST_REF_ID.TabIndex = 5
        Me.txtPOST_REF_ID.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Number
        Me.txtPOST_REF_ID.UpperCase = False
        '
        'txtDESCRIPTION
        '
        Me.txtDESCRIPTION.Decimals = 0
        Me.txtDESCRIPTION.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDESCRIPTION.Location = New System.Drawing.Point(255, 3)
        Me.txtDESCRIPTION.Name = "txtDESCRIPTION"
        Me.txtDESCRIPTION.Negatives = True
        Me.txtDESCRIPTION.Size = New System.Drawing.Size(250, 21)
        Me.txtDESCRIPTION.TabIndex = 1
        Me.txtDESCRIPTION.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Number
        Me.txtDESCRIPTION.UpperCase = False
        '
        'txtCODE_ID
        '
        Me.txtCODE_ID.Decimals = 0
        Me.txtCODE_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCODE_ID.Location = New System.Drawing.Point(144, 3)
        Me.txtCODE_ID.Name = "txtCODE_ID"
        Me.txtCODE_ID.Negatives = True
        Me.txtCODE_ID.Size = New System.Drawing.Size(73, 21)
        Me.txtCODE_ID.TabIndex = 0
        Me.txtCODE_ID.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Number
        Me.txtCODE_ID.UpperCase = True
        '
        'lblWTE_FACTOR
        '
        Me.lblWTE_FACTOR.AutoSize = True
        Me.lblWTE_FACTOR.Location = New System.Drawing.Point(10, 480)
        Me.lblWTE_FACTOR.Name = "lblWTE_FACTOR"
        Me.lblWTE_FACTOR.Size = New System.Drawing.Size(63, 13)
        Me.lblWTE_FACTOR.TabIndex = 13
        Me.lblWTE_FACTOR.Tag = "PNLVACANT"
        Me.lblWTE_FACTOR.Text = "WTE Factor"
        '
        'lblWTE_ID
        '
        Me.lblWTE_ID.AutoSize = True
        Me.lblWTE_ID.Location = New System.Drawing.Point(10, 371)
        Me.lblWTE_ID.Name = "lblWTE_ID"
        Me.lblWTE_ID.Size = New System.Drawing.Size(29, 13)
        Me.lblWTE_ID.TabIndex = 12
        Me.lblWTE_ID.Tag = "PNLVACANT"
        Me.lblWTE_ID.Text = "WTE"
        '
        'lblWEEKS_PER_YEAR
        '
        Me.lblWEEKS_PER_YEAR.AutoSize = True
        Me.lblWEEKS_PER_YEAR.Location = New System.Drawing.Point(10, 457)
        Me.lblWEEKS_PER_YEAR.Name = "lblWEEKS_PER_YEAR"
        Me.lblWEEKS_PER_YEAR.Size = New System.Drawing.Size(83, 13)
        Me.lblWEEKS_PER_YEAR.TabIndex = 11
        Me.lblWEEKS_PER_YEAR.Tag = "PNLVACANT"
        Me.lblWEEKS_PER_YEAR.Text = "Weeks Per Year"
        '
        'lblHOURS
        '
        Me.lblHOURS.AutoSize = True
        Me.lblHOURS.Location = New System.Drawing.Point(10, 429)
        Me.lblHOURS.Name = "lblHOURS"
        Me.lblHOURS.Size = New System.Drawing.Size(35, 13)
        Me.lblHOURS.TabIndex = 10
        Me.lblHOURS.Tag = "PNLVACANT"
        Me.lblHOURS.Text = "Hours"
        '
        'lblREFERENCE_ID
        '
        Me.lblREFERENCE_ID.AutoSize = True
        Me.lblREFERENCE_ID.Location = New System.Drawing.Point(10, 33)
        Me.lblREFERENCE_ID.Name = "lblREFERENCE_ID"
        Me.lblREFERENCE_ID.Size = New System.Drawing.Size(57, 13)
        Me.lblREFERENCE_ID.TabIndex = 9
        Me.lblREFERENCE_ID.Tag = "PNLVACANT"
        Me.lblREFERENCE_ID.Text = "Reference"
        '
        'lblPOST_REF_ID
        '
        Me.lblPOST_REF_ID.AutoSize = True
        Me.lblPOST_REF_ID.Location = New System.Drawing.Point(10, 117)
        Me.lblPOST_REF_ID.Name = "lblPOST_REF_ID"
        Me.lblPOST_REF_ID.Size = New System.Drawing.Size(81, 13)
        Me.lblPOST_REF_ID.TabIndex = 8
        Me.lblPOST_REF_ID.Tag = "PNLVACANT"
        Me.lblPOST_REF_ID.Text = "Post Reference"
        '
        'lblCURRENT_ID
        '
        Me.lblCURRENT_ID.AutoSize = True
        Me.lblCURRENT_ID.Location = New System.Drawing.Point(10, 60)
        Me.lblCURRENT_ID.Name = "lblCURRENT_ID"
        Me.lblCURRENT_ID.Size = New System.Drawing.Size(38, 13)
        Me.lblCURRENT_ID.TabIndex = 7
        Me.lblCURRENT_ID.Tag = "PNLVACANT"
        Me.lblCURRENT_ID.Text = "Status"
        '
        'lblSCALE_POINT
        '
        Me.lblSCALE_POINT.AutoSize = True
        Me.lblSCALE_POINT.Location = New System.Drawing.Point(8, 398)
        Me.lblSCALE_POINT.Name = "lblSCALE_POINT"
        Me.lblSCALE_POINT.Size = New System.Drawing.Size(59, 13)
        Me.lblSCALE_POINT.TabIndex = 6
        Me.lblSCALE_POINT.Tag = "PNLVACANT"
        Me.lblSCALE_POINT.Text = "Scale Point"
        '
        'lblGRADE_ID
        '
        Me.lblGRADE_ID.AutoSize = True
        Me.lblGRADE_ID.Location = New System.Drawing.Point(10, 341)
        Me.lblGRADE_ID.Name = "lblGRADE_ID"
        Me.lblGRADE_ID.Size = New System.Drawing.Size(69, 13)
        Me.lblGRADE_ID.TabIndex = 5
        Me.lblGRADE_ID.Tag = "PNLVACANT"
        Me.lblGRADE_ID.Text = "Salary Grade"
        '
        'lblPAY_CAT_ID
        '
        Me.lblPAY_CAT_ID.AutoSize = True
        Me.lblPAY_CAT_ID.Location = New System.Drawing.Point(10, 198)
        Me.lblPAY_CAT_ID.Name = "lblPAY_CAT_ID"
        Me.lblPAY_CAT_ID.Size = New System.Drawing.Size(87, 13)
        Me.lblPAY_CAT_ID.TabIndex = 4
        Me.lblPAY_CAT_ID.Tag = "PNLVACANT"
        Me.lblPAY_CAT_ID.Text = "Payroll Category"
        '
        'lblLOC_ID
        '
        Me.lblLOC_ID.AutoSize = True
        Me.lblLOC_ID.Location = New System.Drawing.Point(10, 172)
        Me.lblLOC_ID.Name = "lblLOC_ID"
        Me.lblLOC_ID.Size = New System.Drawing.Size(47, 13)
        Me.lblLOC_ID.TabIndex = 3
        Me.lblLOC_ID.Tag = "PNLVACANT"
        Me.lblLOC_ID.Text = "Location"
        '
        'lblDEPT_ID
        '
        Me.lblDEPT_ID.AutoSize = True
        Me.lblDEPT_ID.Location = New System.Drawing.Point(10, 145)
        Me.lblDEPT_ID.Name = "lblDEPT_ID"
        Me.lblDEPT_ID.Size = New System.Drawing.Size(64, 13)
        Me.lblDEPT_ID.TabIndex = 2
        Me.lblDEPT_ID.Tag = "PNLVACANT"
        Me.lblDEPT_ID.Text = "Department"
        '
        'lblJOB_ID
        '
        Me.lblJOB_ID.AutoSize = True
        Me.lblJOB_ID.Location = New System.Drawing.Point(10, 88)
        Me.lblJOB_ID.Name = "lblJOB_ID"
        Me.lblJOB_ID.Size = New System.Drawing.Size(66, 13)
        Me.lblJOB_ID.TabIndex = 1
        Me.lblJOB_ID.Tag = "PNLVACANT"
        Me.lblJOB_ID.Text = "Activity Title"
        '
        'lblCODE_ID
        '
        Me.lblCODE_ID.AutoSize = True
        Me.lblCODE_ID.Location = New System.Drawing.Point(10, 6)
        Me.lblCODE_ID.Name = "lblCODE_ID"
        Me.lblCODE_ID.Size = New System.Drawing.Size(47, 13)
        Me.lblCODE_ID.TabIndex = 0
        Me.lblCODE_ID.Tag = "PNLVACANT"
        Me.lblCODE_ID.Text = "Vacancy"
        '
        'UltraExplorerBarContainerControl2
        '
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.dtpCON_END_DATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.dtpCON_START_DATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.dtpFILL_DATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.dtpINT_DATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.dtpDATE_ADV)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.dtpAPPOINT_DATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.dtpCLOSING_DATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.dtpAPPDATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblCON_END_DATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblCON_START_DATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblFILL_DATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblINT_DATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblDATE_ADV)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblAPPOINT_DATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblCLOSING_DATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblAPPDATE)
        Me.UltraExplorerBarContainerControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl2.Name = "UltraExplorerBarContainerControl2"
        Me.UltraExplorerBarContainerControl2.Size = New System.Drawing.Size(873, 220)
        Me.UltraExplorerBarContainerControl2.TabIndex = 1
        Me.UltraExplorerBarContainerControl2.Visible = False
        '
        'dtpCON_END_DATE
        '
        Me.dtpCON_END_DATE.Location = New System.Drawing.Point(144, 189)
        Me.dtpCON_END_DATE.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpCON_END_DATE.Name = "dtpCON_END_DATE"
        Me.dtpCON_END_DATE.Size = New System.Drawing.Size(83, 21)
        Me.dtpCON_END_DATE.TabIndex = 7
        Me.dtpCON_END_DATE.Value = New Date(CType(0, Long))
        '
        'dtpCON_START_DATE
        '
        Me.dtpCON_START_DATE.Location = New System.Drawing.Point(144, 162)
        Me.dtpCON_START_DATE.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpCON_START_DATE.Name = "dtpCON_START_DATE"
        Me.dtpCON_START_DATE.Size = New System.Drawing.Size(83, 21)
        Me.dtpCON_START_DATE.TabIndex = 6
        Me.dtpCON_START_DATE.Value = New Date(CType(0, Long))
        '
        'dtpFILL_DATE
        '
        Me.dtpFILL_DATE.Location = New System.Drawing.Point(144, 108)
        Me.dtpFILL_DATE.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpFILL_DATE.Name = "dtpFILL_DATE"
        Me.dtpFILL_DATE.Size = New System.Drawing.Size(83, 21)
        Me.dtpFILL_DATE.TabIndex = 4
        Me.dtpFILL_DATE.Value = New Date(CType(0, Long))
        '
        'dtpINT_DATE
        '
        Me.dtpINT_DATE.Location = New System.Drawing.Point(144, 81)
        Me.dtpINT_DATE.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpINT_DATE.Name = "dtpINT_DATE"
        Me.dtpINT_DATE.Size = New System.Drawing.Size(83, 21)
        Me.dtpINT_DATE.TabIndex = 3
        Me.dtpINT_DATE.Value = New Date(CType(0, Long))
        '
        'dtpDATE_ADV
        '
        Me.dtpDATE_ADV.Location = New System.Drawing.Point(144, 27)
        Me.dtpDATE_ADV.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpDATE_ADV.Name = "dtpDATE_ADV"
        Me.dtpDATE_ADV.Size = New System.Drawing.Size(83, 21)
        Me.dtpDATE_ADV.TabIndex = 1
        Me.dtpDATE_ADV.Value = New Date(CType(0, Long))
        '
        'dtpAPPOINT_DATE
        '
        Me.dtpAPPOINT_DATE.Location = New System.Drawing.Point(144, 135)
        Me.dtpAPPOINT_DATE.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpAPPOINT_DATE.Name = "dtpAPPOINT_DATE"
        Me.dtpAPPOINT_DATE.Size = New System.Drawing.Size(83, 21)
        Me.dtpAPPOINT_DATE.TabIndex = 5
        Me.dtpAPPOINT_DATE.Value = New Date(CType(0, Long))
        '
        'dtpCLOSING_DATE
        '
        Me.dtpCLOSING_DATE.Location = New System.Drawing.Point(144, 54)
        Me.dtpCLOSING_DATE.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpCLOSING_DATE.Name = "dtpCLOSING_DATE"
        Me.dtpCLOSING_DATE.Size = New System.Drawing.Size(83, 21)
        Me.dtpCLOSING_DATE.TabIndex = 2
        Me.dtpCLOSING_DATE.Value = New Date(CType(0, Long))
        '
        'dtpAPPDATE
        '
        Me.dtpAPPDATE.Location = New System.Drawing.Point(144, 0)
        Me.dtpAPPDATE.Margin = New System.Windows.Forms.Padding(4)
        Me.dtpAPPDATE.Name = "dtpAPPDATE"
        Me.dtpAPPDATE.Size = New System.Drawing.Size(83, 21)
        Me.dtpAPPDATE.TabIndex = 0
        Me.dtpAPPDATE.Value = New Date(CType(0, Long))
        '
        'lblCON_END_DATE
        '
        Me.lblCON_END_DATE.AutoSize = True
        Me.lblCON_END_DATE.Location = New System.Drawing.Point(10, 197)
        Me.lblCON_END_DATE.Name = "lblCON_END_DATE"
        Me.lblCON_END_DATE.Size = New System.Drawing.Size(96, 13)
        Me.lblCON_END_DATE.TabIndex = 7
        Me.lblCON_END_DATE.Tag = "PNLVACANT"
        Me.lblCON_END_DATE.Text = "Contract End Date"
        '
        'lblCON_START_DATE
        '
        Me.lblCON_START_DATE.AutoSize = True
        Me.lblCON_START_DATE.Location = New System.Drawing.Point(10, 170)
        Me.lblCON_START_DATE.Name = "lblCON_START_DATE"
        Me.lblCON_START_DATE.Size = New System.Drawing.Size(102, 13)
        Me.lblCON_START_DATE.TabIndex = 6
        Me.lblCON_START_DATE.Tag = "PNLVACANT"
        Me.lblCON_START_DATE.Text = "Contract Start Date"
        '
        'lblFILL_DATE
        '
        Me.lblFILL_DATE.AutoSize = True
        Me.lblFILL_DATE.Location = New System.Drawing.Point(10, 116)
        Me.lblFILL_DATE.Name = "lblFILL_DATE"
        Me.lblFILL_DATE.Size = New System.Drawing.Size(31, 13)
        Me.lblFILL_DATE.TabIndex = 5
        Me.lblFILL_DATE.Tag = "PNLVACANT"
        Me.lblFILL_DATE.Text = "Filled"
        '
        'lblINT_DATE
        '
        Me.lblINT_DATE.AutoSize = True
        Me.lblINT_DATE.Location = New System.Drawing.Point(10, 89)
        Me.lblINT_DATE.Name = "lblINT_DATE"
        Me.lblINT_DATE.Size = New System.Drawing.Size(58, 13)
        Me.lblINT_DATE.TabIndex = 4
        Me.lblINT_DATE.Tag = "PNLVACANT"
        Me.lblINT_DATE.Text = "Interviews"
        '
        'lblDATE_ADV
        '
        Me.lblDATE_ADV.AutoSize = True
        Me.lblDATE_ADV.Location = New System.Drawing.Point(10, 33)
        Me.lblDATE_ADV.Name = "lblDATE_ADV"
        Me.lblDATE_ADV.Size = New System.Drawing.Size(59, 13)
        Me.lblDATE_ADV.TabIndex = 3
        Me.lblDATE_ADV.Tag = "PNLVACANT"
        Me.lblDATE_ADV.Text = "Advertised"
        '
        'lblAPPOINT_DATE
        '
        Me.lblAPPOINT_DATE.AutoSize = True
        Me.lblAPPOINT_DATE.Location = New System.Drawing.Point(10, 141)
        Me.lblAPPOINT_DATE.Name = "lblAPPOINT_DATE"
        Me.lblAPPOINT_DATE.Size = New System.Drawing.Size(116, 13)
        Me.lblAPPOINT_DATE.TabIndex = 2
        Me.lblAPPOINT_DATE.Tag = "PNLVACANT"
        Me.lblAPPOINT_DATE.Text = "Proposed Appointment"
        '
        'lblCLOSING_DATE
        '
        Me.lblCLOSING_DATE.AutoSize = True
        Me.lblCLOSING_DATE.Location = New System.Drawing.Point(10, 60)
        Me.lblCLOSING_DATE.Name = "lblCLOSING_DATE"
        Me.lblCLOSING_DATE.Size = New System.Drawing.Size(41, 13)
        Me.lblCLOSING_DATE.TabIndex = 1
        Me.lblCLOSING_DATE.Tag = "PNLVACANT"
        Me.lblCLOSING_DATE.Text = "Closing"
        '
        'lblAPPDATE
        '
        Me.lblAPPDATE.AutoSize = True
        Me.lblAPPDATE.Location = New System.Drawing.Point(10, 6)
        Me.lblAPPDATE.Name = "lblAPPDATE"
        Me.lblAPPDATE.Size = New System.Drawing.Size(54, 13)
        Me.lblAPPDATE.TabIndex = 0
        Me.lblAPPDATE.Tag = "PNLVACANT"
        Me.lblAPPDATE.Text = "Approved"
        '
        'UltraExplorerBarContainerControl7
        '
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.txtNOTE_ID)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.txtCON_TYPE_ID)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.txtEMPLOY_ID)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.txtEMP_TYPE)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.lblCON_TYPE_ID)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.lblEMPLOY_ID)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.lblEMP_TYPE)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.txtJOB_GROUP_ID)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.txtSOC_ID)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.txtANALYSIS_ID)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.lblJOB_GROUP_ID)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.lblSOC_ID)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.lblANALYSIS_ID)
        Me.UltraExplorerBarContainerControl7.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl7.Name = "UltraExplorerBarContainerControl7"
        Me.UltraExplorerBarContainerControl7.Size = New System.Drawing.Size(873, 170)
        Me.UltraExplorerBarContainerControl7.TabIndex = 2
        Me.UltraExplorerBarContainerControl7.Visible = False
        '
        'txtNOTE_ID
        '
        Me.txtNOTE_ID.Location = New System.Drawing.Point(522, 30)
        Me.txtNOTE_ID.Name = "txtNOTE_ID"
        Me.txtNOTE_ID.Size = New System.Drawing.Size(31, 21)
        Me.txtNOTE_ID.TabIndex = 65
        Me.txtNOTE_ID.Visible = False
        '
        'txtCON_TYPE_ID
        '
        Me.txtCON_TYPE_ID.AutoSize = True
        Me.txtCON_TYPE_ID.Entity = "PNLVACANT"
        Me.txtCON_TYPE_ID.Field = "CON_TYPE_ID"
        Me.txtCON_TYPE_ID.IgnoreLeavers = False
        Me.txtCON_TYPE_ID.Location = New System.Drawing.Point(144, 136)
        Me.txtCON_TYPE_ID.Mandatory = Nothing
        Me.txtCON_TYPE_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCON_TYPE_ID.Mode = Nothing
        Me.txtCON_TYPE_ID.Name = "txtCON_TYPE_ID"
        Me.txtCON_TYPE_ID.Size = New System.Drawing.Size(484, 32)
        Me.txtCON_TYPE_ID.TabIndex = 5
        Me.txtCON_TYPE_ID.Where = Nothing
        Me.txtCON_TYPE_ID.XRef = Nothing
        Me.txtCON_TYPE_ID.XRefString = Nothing
        '
        'txtEMPLOY_ID
        '
        Me.txtEMPLOY_ID.AutoSize = True
        Me.txtEMPLOY_ID.Entity = "PNLVACANT"
        Me.txtEMPLOY_ID.Field = "EMPLOY_ID"
        Me.txtEMPLOY_ID.IgnoreLeavers = False
        Me.txtEMPLOY_ID.Location = New System.Drawing.Point(144, 109)
        Me.txtEMPLOY_ID.Mandatory = Nothing
        Me.txtEMPLOY_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEMPLOY_ID.Mode = Nothing
        Me.txtEMPLOY_ID.Name = "txtEMPLOY_ID"
        Me.txtEMPLOY_ID.Size = New System.Drawing.Size(484, 32)
        Me.txtEMPLOY_ID.TabIndex = 4
        Me.txtEMPLOY_ID.Where = Nothing
        Me.txtEMPLOY_ID.XRef = Nothing
        Me.txtEMPLOY_ID.XRefString = Nothing
        '
        'txtEMP_TYPE
        '
        Me.txtEMP_TYPE.AutoSize = True
        Me.txtEMP_TYPE.Entity = "PNLVACANT"
        Me.txtEMP_TYPE.Field = "EMP_TYPE"
        Me.txtEMP_TYPE.IgnoreLeavers = False
        Me.txtEMP_TYPE.Location = New System.Drawing.Point(144, 82)
        Me.txtEMP_TYPE.Mandatory = Nothing
        Me.txtEMP_TYPE.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEMP_TYPE.Mode = Nothing
        Me.txtEMP_TYPE.Name = "txtEMP_TYPE"
        Me.txtEMP_TYPE.Size = New System.Drawing.Size(484, 32)
        Me.txtEMP_TYPE.TabIndex = 3
        Me.txtEMP_TYPE.Where = Nothing
        Me.txtEMP_TYPE.XRef = Nothing
        Me.txtEMP_TYPE.XRefString = Nothing
        '
        'lblCON_TYPE_ID
        '
        Me.lblCON_TYPE_ID.AutoSize = True
        Me.lblCON_TYPE_ID.Location = New System.Drawing.Point(10, 141)
        Me.lblCON_TYPE_ID.Name = "lblCON_TYPE_ID"
        Me.lblCON_TYPE_ID.Size = New System.Drawing.Size(76, 13)
        Me.lblCON_TYPE_ID.TabIndex = 61
        Me.lblCON_TYPE_ID.Tag = "PNLVACANT"
        Me.lblCON_TYPE_ID.Text = "Contract Type"
        '
        'lblEMPLOY_ID
        '
        Me.lblEMPLOY_ID.AutoSize = True
        Me.lblEMPLOY_ID.Location = New System.Drawing.Point(10, 114)
        Me.lblEMPLOY_ID.Name = "lblEMPLOY_ID"
        Me.lblEMPLOY_ID.Size = New System.Drawing.Size(87, 13)
        Me.lblEMPLOY_ID.TabIndex = 60
        Me.lblEMPLOY_ID.Tag = "PNLVACANT"
        Me.lblEMPLOY_ID.Text = "Employee Status"
        '
        'lblEMP_TYPE
        '
        Me.lblEMP_TYPE.AutoSize = True
        Me.lblEMP_TYPE.Location = New System.Drawing.Point(10, 86)
        Me.lblEMP_TYPE.Name = "lblEMP_TYPE"
        Me.lblEMP_TYPE.Size = New System.Drawing.Size(80, 13)
        Me.lblEMP_TYPE.TabIndex = 59
        Me.lblEMP_TYPE.Tag = "PNLVACANT"
        Me.lblEMP_TYPE.Text = "Employee Type"
        '
        'txtJOB_GROUP_ID
        '
        Me.txtJOB_GROUP_ID.AutoSize = True
        Me.txtJOB_GROUP_ID.Entity = "PNLVACANT"
        Me.txtJOB_GROUP_ID.Field = "JOB_GROUP_ID"
        Me.txtJOB_GROUP_ID.IgnoreLeavers = False
        Me.txtJOB_GROUP_ID.Location = New System.Drawing.Point(144, 56)
        Me.txtJOB_GROUP_ID.Mandatory = Nothing
        Me.txtJOB_GROUP_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtJOB_GROUP_ID.Mode = Nothing
        Me.txtJOB_GROUP_ID.Name = "txtJOB_GROUP_ID"
        Me.txtJOB_GROUP_ID.Size = New System.Drawing.Size(484, 32)
        Me.txtJOB_GROUP_ID.TabIndex = 2
        Me.txtJOB_GROUP_ID.Where = Nothing
        Me.txtJOB_GROUP_ID.XRef = Nothing
        Me.txtJOB_GROUP_ID.XRefString = Nothing
        '
        'txtSOC_ID
        '
        Me.txtSOC_ID.AutoSize = True
        Me.txtSOC_ID.Entity = "PNLVACANT"
        Me.txtSOC_ID.Field = "SOC_ID"
        Me.txtSOC_ID.IgnoreLeavers = False
        Me.txtSOC_ID.Location = New System.Drawing.Point(144, 29)
        Me.txtSOC_ID.Mandatory = Nothing
        Me.txtSOC_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSOC_ID.Mode = Nothing
        Me.txtSOC_ID.Name = "txtSOC_ID"
        Me.txtSOC_ID.Size = New System.Drawing.Size(484, 32)
        Me.txtSOC_ID.TabIndex = 1
        Me.txtSOC_ID.Where = Nothing
        Me.txtSOC_ID.XRef = Nothing
        Me.txtSOC_ID.XRefString = Nothing
        '
        'txtANALYSIS_ID
        '
        Me.txtANALYSIS_ID.AutoSize = True
        Me.txtANALYSIS_ID.Entity = "PNLVACANT"
        Me.txtANALYSIS_ID.Field = "ANALYSIS_ID"
        Me.txtANALYSIS_ID.IgnoreLeavers = False
        Me.txtANALYSIS_ID.Location = New System.Drawing.Point(144, 2)
        Me.txtANALYSIS_ID.Mandatory = Nothing
        Me.txtANALYSIS_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtANALYSIS_ID.Mode = Nothing
        Me.txtANALYSIS_ID.Name = "txtANALYSIS_ID"
        Me.txtANALYSIS_ID.Size = New System.Drawing.Size(484, 32)
        Me.txtANALYSIS_ID.TabIndex = 0
        Me.txtANALYSIS_ID.Where = Nothing
        Me.txtANALYSIS_ID.XRef = Nothing
        Me.txtANALYSIS_ID.XRefString = Nothing
        '
        'lblJOB_GROUP_ID
        '
        Me.lblJOB_GROUP_ID.AutoSize = True
        Me.lblJOB_GROUP_ID.Location = New System.Drawing.Point(10, 61)
        Me.lblJOB_GROUP_ID.Name = "lblJOB_GROUP_ID"
        Me.lblJOB_GROUP_ID.Size = New System.Drawing.Size(56, 13)
        Me.lblJOB_GROUP_ID.TabIndex = 53
        Me.lblJOB_GROUP_ID.Tag = "PNLVACANT"
        Me.lblJOB_GROUP_ID.Text = "Job Group"
        '
        'lblSOC_ID
        '
        Me.lblSOC_ID.AutoSize = True
        Me.lblSOC_ID.Location = New System.Drawing.Point(10, 34)
        Me.lblSOC_ID.Name = "lblSOC_ID"
        Me.lblSOC_ID.Size = New System.Drawing.Size(28, 13)
        Me.lblSOC_ID.TabIndex = 52
        Me.lblSOC_ID.Tag = "PNLVACANT"
        Me.lblSOC_ID.Text = "SOC"
        '
        'lblANALYSIS_ID
        '
        Me.lblANALYSIS_ID.AutoSize = True
        Me.lblANALYSIS_ID.Location = New System.Drawing.Point(10, 6)
        Me.lblANALYSIS_ID.Name = "lblANALYSIS_ID"
        Me.lblANALYSIS_ID.Size = New System.Drawing.Size(46, 13)
        Me.lblANALYSIS_ID.TabIndex = 51
        Me.lblANALYSIS_ID.Tag = "PNLVACANT"
        Me.lblANALYSIS_ID.Text = "Analysis"
        '
        'UltraExplorerBarContainerControl5
        '
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.cmdAttachStages)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.GroupBox1)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.tstSaveInterviewTemplate)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.StagesAddRemoveButtons)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.lblTEMPLATE_ID)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.lblSELECTED)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.lblALL)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.lstTEMPLATE_ID)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.lstSELECTED)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.lstALL)
        Me.UltraExplorerBarContainerControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl5.Name = "UltraExplorerBarContainerControl5"
        Me.UltraExplorerBarContainerControl5.Size = New System.Drawing.Size(873, 300)
        Me.UltraExplorerBarContainerControl5.TabIndex = 4
        Me.UltraExplorerBarContainerControl5.Visible = False
        '
        'cmdAttachStages
        '
        Me.cmdAttachStages.FlatAppearance.BorderSize = 0
        Me.cmdAttachStages.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAttachStages.Image = My.Resources.Resources.attachment
        Me.cmdAttachStages.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAttachStages.Location = New System.Drawing.Point(0, 0)
        Me.cmdAttachStages.Name = "cmdAttachStages"
        Me.cmdAttachStages.Size = New System.Drawing.Size(52, 50)
        Me.cmdAttachStages.TabIndex = 14
        Me.cmdAttachStages.Text = "Attach"
        Me.cmdAttachStages.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAttachStages.UseVisualStyleBackColor = True
        Me.cmdAttachStages.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdStage)
        Me.GroupBox1.Controls.Add(Me.optEmpty)
        Me.GroupBox1.Controls.Add(Me.optSelected)
        Me.GroupBox1.Location = New System.Drawing.Point(638, 217)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(229, 72)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Stage Changes"
        '
        'cmdStage
        '
        Me.cmdStage.FlatAppearance.BorderSize = 0
        Me.cmdStage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStage.Image = My.Resources.Resources.save
        Me.cmdStage.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdStage.Location = New System.Drawing.Point(179, 11)
        Me.cmdStage.Name = "cmdStage"
        Me.cmdStage.Size = New System.Drawing.Size(44, 55)
        Me.cmdStage.TabIndex = 2
        Me.cmdStage.Text = "Run"
        Me.cmdStage.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdStage.UseVisualStyleBackColor = True
        '
        'optEmpty
        '
        Me.optEmpty.AutoSize = True
        Me.optEmpty.Location = New System.Drawing.Point(15, 43)
        Me.optEmpty.Name = "optEmpty"
        Me.optEmpty.Size = New System.Drawing.Size(66, 17)
        Me.optEmpty.TabIndex = 1
        Me.optEmpty.Text = "If Empty"
        Me.optEmpty.UseVisualStyleBackColor = True
        '
        'optSelected
        '
        Me.optSelected.AutoSize = True
        Me.optSelected.Checked = True
        Me.optSelected.Location = New System.Drawing.Point(15, 20)
        Me.optSelected.Name = "optSelected"
        Me.optSelected.Size = New System.Drawing.Size(115, 17)
        Me.optSelected.TabIndex = 0
        Me.optSelected.TabStop = True
        Me.optSelected.Text = "As Selected Above"
        Me.optSelected.UseVisualStyleBackColor = True
        '
        'tstSaveInterviewTemplate
        '
        Me.tstSaveInterviewTemplate.BackColor = System.Drawing.SystemColors.Window
        Me.tstSaveInterviewTemplate.Dock = System.Windows.Forms.DockStyle.None
        Me.tstSaveInterviewTemplate.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tstSaveInterviewTemplate.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tstSaveInterviewTemplate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdSaveIT})
        Me.tstSaveInterviewTemplate.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tstSaveInterviewTemplate.Location = New System.Drawing.Point(570, 51)
        Me.tstSaveInterviewTemplate.Name = "tstSaveInterviewTemplate"
        Me.tstSaveInterviewTemplate.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tstSaveInterviewTemplate.Size = New System.Drawing.Size(37, 56)
        Me.tstSaveInterviewTemplate.TabIndex = 3
        '
        'cmdSaveIT
        '
        Me.cmdSaveIT.BackColor = System.Drawing.SystemColors.Window
        Me.cmdSaveIT.Image = My.Resources.Resources.save
        Me.cmdSaveIT.Name = "cmdSaveIT"
        Me.cmdSaveIT.Size = New System.Drawing.Size(35, 51)
        Me.cmdSaveIT.Text = "Save"
        Me.cmdSaveIT.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSaveIT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'StagesAddRemoveButtons
        '
        Me.StagesAddRemoveButtons.Location = New System.Drawing.Point(236, 51)
        Me.StagesAddRemoveButtons.Margin = New System.Windows.Forms.Padding(4)
        Me.StagesAddRemoveButtons.Name = "StagesAddRemoveButtons"
        Me.StagesAddRemoveButtons.Size = New System.Drawing.Size(77, 240)
        Me.StagesAddRemoveButtons.TabIndex = 1
        '
        'lblTEMPLATE_ID
        '
        Me.lblTEMPLATE_ID.AutoSize = True
        Me.lblTEMPLATE_ID.Location = New System.Drawing.Point(708, 28)
        Me.lblTEMPLATE_ID.Name = "lblTEMPLATE_ID"
        Me.lblTEMPLATE_ID.Size = New System.Drawing.Size(100, 13)
        Me.lblTEMPLATE_ID.TabIndex = 5
        Me.lblTEMPLATE_ID.Text = "Interview Template"
        '
        'lblSELECTED
        '
        Me.lblSELECTED.AutoSize = True
        Me.lblSELECTED.Location = New System.Drawing.Point(414, 28)
        Me.lblSELECTED.Name = "lblSELECTED"
        Me.lblSELECTED.Size = New System.Drawing.Size(48, 13)
        Me.lblSELECTED.TabIndex = 4
        Me.lblSELECTED.Text = "Selected"
        '
        'lblALL
        '
        Me.lblALL.AutoSize = True
        Me.lblALL.Location = New System.Drawing.Point(82, 28)
        Me.lblALL.Name = "lblALL"
        Me.lblALL.Size = New System.Drawing.Size(50, 13)
        Me.lblALL.TabIndex = 3
        Me.lblALL.Text = "Available"
        '
        'lstTEMPLATE_ID
        '
        Me.lstTEMPLATE_ID.FormattingEnabled = True
        Me.lstTEMPLATE_ID.Location = New System.Drawing.Point(638, 51)
        Me.lstTEMPLATE_ID.Name = "lstTEMPLATE_ID"
        Me.lstTEMPLATE_ID.Size = New System.Drawing.Size(230, 160)
        Me.lstTEMPLATE_ID.TabIndex = 4
        '
        'lstSELECTED
        '
        Me.lstSELECTED.FormattingEnabled = True
        Me.lstSELECTED.Location = New System.Drawing.Point(319, 51)
        Me.lstSELECTED.Name = "lstSELECTED"
        Me.lstSELECTED.Size = New System.Drawing.Size(230, 238)
        Me.lstSELECTED.TabIndex = 2
        '
        'lstALL
        '
        Me.lstALL.FormattingEnabled = True
        Me.lstALL.Location = New System.Drawing.Point(0, 51)
        Me.lstALL.Name = "lstALL"
        Me.lstALL.Size = New System.Drawing.Size(230, 238)
        Me.lstALL.TabIndex = 0
        '
        'UltraExplorerBarContainerControl4
        '
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.ResourcesGridButtons)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.gexResources)
        Me.UltraExplorerBarContainerControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl4.Name = "UltraExplorerBarContainerControl4"
        Me.UltraExplorerBarContainerControl4.Size = New System.Drawing.Size(873, 185)
        Me.UltraExplorerBarContainerControl4.TabIndex = 3
        Me.UltraExplorerBarContainerControl4.Visible = False
        '
        'ResourcesGridButtons
        '
        Me.ResourcesGridButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.ResourcesGridButtons.Location = New System.Drawing.Point(0, 0)
        Me.ResourcesGridButtons.Margin = New System.Windows.Forms.Padding(4)
        Me.ResourcesGridButtons.Name = "ResourcesGridButtons"
        Me.ResourcesGridButtons.Size = New System.Drawing.Size(873, 50)
        Me.ResourcesGridButtons.TabIndex = 0
        '
        'gexResources
        '
        Me.gexResources.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexResources.Location = New System.Drawing.Point(0, 57)
        Me.gexResources.Name = "gexResources"
        Me.gexResources.Size = New System.Drawing.Size(870, 126)
        Me.gexResources.TabIndex = 1
        '
        'UltraExplorerBarContainerControl3
        '
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.cmdAppForm)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.cmdCandStage)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.cmdAttachCandidates)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.CandidateGridButtons)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.gexCandidates)
        Me.UltraExplorerBarContainerControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl3.Name = "UltraExplorerBarContainerControl3"
        Me.UltraExplorerBarContainerControl3.Size = New System.Drawing.Size(873, 320)
        Me.UltraExplorerBarContainerControl3.TabIndex = 2
        Me.UltraExplorerBarContainerControl3.Visible = False
        '
        'cmdAppForm
        '
        Me.cmdAppForm.FlatAppearance.BorderSize = 0
        Me.cmdAppForm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAppForm.Image = My.Resources.Resources.pointer
        Me.cmdAppForm.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAppForm.Location = New System.Drawing.Point(244, -1)
        Me.cmdAppForm.Name = "cmdAppForm"
        Me.cmdAppForm.Size = New System.Drawing.Size(70, 54)
        Me.cmdAppForm.TabIndex = 6
        Me.cmdAppForm.Text = "Application"
        Me.cmdAppForm.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAppForm.UseVisualStyleBackColor = True
        '
        'cmdCandStage
        '
        Me.cmdCandStage.FlatAppearance.BorderSize = 0
        Me.cmdCandStage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCandStage.Image = My.Resources.Resources.stage
        Me.cmdCandStage.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCandStage.Location = New System.Drawing.Point(197, -1)
        Me.cmdCandStage.Name = "cmdCandStage"
        Me.cmdCandStage.Size = New System.Drawing.Size(52, 54)
        Me.cmdCandStage.TabIndex = 3
        Me.cmdCandStage.Text = "Stage"
        Me.cmdCandStage.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCandStage.UseVisualStyleBackColor = True
        '
        'cmdAttachCandidates
        '
        Me.cmdAttachCandidates.FlatAppearance.BorderSize = 0
        Me.cmdAttachCandidates.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAttachCandidates.Image = My.Resources.Resources.attachment
        Me.cmdAttachCandidates.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAttachCandidates.Location = New System.Drawing.Point(151, 3)
        Me.cmdAttachCandidates.Name = "cmdAttachCandidates"
        Me.cmdAttachCandidates.Size = New System.Drawing.Size(52, 50)
        Me.cmdAttachCandidates.TabIndex = 1
        Me.cmdAttachCandidates.Text = "Attach"
        Me.cmdAttachCandidates.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAttachCandidates.UseVisualStyleBackColor = True
        '
        'CandidateGridButtons
        '
        Me.CandidateGridButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.CandidateGridButtons.Location = New System.Drawing.Point(0, 0)
        Me.CandidateGridButtons.Margin = New System.Windows.Forms.Padding(4)
        Me.CandidateGridButtons.Name = "CandidateGridButtons"
        Me.CandidateGridButtons.Size = New System.Drawing.Size(873, 50)
        Me.CandidateGridButtons.TabIndex = 0
        '
        'gexCandidates
        '
        Me.gexCandidates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexCandidates.Location = New System.Drawing.Point(0, 56)
        Me.gexCandidates.Name = "gexCandidates"
        Me.gexCandidates.Size = New System.Drawing.Size(871, 261)
        Me.gexCandidates.TabIndex = 2
        '
        'UltraExplorerBarContainerControl6
        '
        Me.UltraExplorerBarContainerControl6.Controls.Add(Me.InterviewsGridButtons)
        Me.UltraExplorerBarContainerControl6.Controls.Add(Me.gexInterviews)
        Me.UltraExplorerBarContainerControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl6.Name = "UltraExplorerBarContainerControl6"
        Me.UltraExplorerBarContainerControl6.Size = New System.Drawing.Size(873, 185)
        Me.UltraExplorerBarContainerControl6.TabIndex = 5
        Me.UltraExplorerBarContainerControl6.Visible = False
        '
        'InterviewsGridButtons
        '
        Me.InterviewsGridButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.InterviewsGridButtons.Location = New System.Drawing.Point(0, 0)
        Me.InterviewsGridButtons.Margin = New System.Windows.Forms.Padding(4)
        Me.InterviewsGridButtons.Name = "InterviewsGridButtons"
        Me.InterviewsGridButtons.Size = New System.Drawing.Size(873, 50)
        Me.InterviewsGridButtons.TabIndex = 0
        '
        'gexInterviews
        '
        Me.gexInterviews.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexInterviews.Location = New System.Drawing.Point(0, 59)
        Me.gexInterviews.Name = "gexInterviews"
        Me.gexInterviews.Size = New System.Drawing.Size(870, 126)
        Me.gexInterviews.TabIndex = 1
        '
        'UltraExplorerBarContainerControl8
        '
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.ddlAPP_TEMPLATE_ID)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.DrarovikLabel9)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.Label2)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.Label1)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.ddlCANDIDATE_COMMON_DETAILS)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.ddlCANDIDATE_FURTHER_DETAILS)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.ddlCANDIDATE_REFERENCES_ID)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.ddlCANDIDATE_EXPERIENCE_ID)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.DrarovikLabel7)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.DrarovikLabel8)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.ddlCANDIDATE_CREDENTIALS_ID)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.ddlCANDIDATE_PROFILE_ID)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.DrarovikLabel5)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.DrarovikLabel6)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.ddlVACANCY_DETAIL_ID)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.ddlVACANCY_SUMMARY_ID)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.DrarovikLabel4)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.DrarovikLabel1)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.DrarovikLabel2)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.DrarovikLabel3)
        Me.UltraExplorerBarContainerControl8.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl8.Name = "UltraExplorerBarContainerControl8"
        Me.UltraExplorerBarContainerControl8.Size = New System.Drawing.Size(873, 304)
        Me.UltraExplorerBarContainerControl8.TabIndex = 6
        Me.UltraExplorerBarContainerControl8.Visible = False
        '
        'ddlAPP_TEMPLATE_ID
        '
        Me.ddlAPP_TEMPLATE_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlAPP_TEMPLATE_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlAPP_TEMPLATE_ID.FormattingEnabled = True
        Me.ddlAPP_TEMPLATE_ID.Location = New System.Drawing.Point(144, 10)
        Me.ddlAPP_TEMPLATE_ID.Name = "ddlAPP_TEMPLATE_ID"
        Me.ddlAPP_TEMPLATE_ID.Size = New System.Drawing.Size(234, 21)
        Me.ddlAPP_TEMPLATE_ID.TabIndex = 22
        '
        'DrarovikLabel9
        '
        Me.DrarovikLabel9.AutoSize = True
        Me.DrarovikLabel9.Location = New System.Drawing.Point(10, 13)
        Me.DrarovikLabel9.Name = "DrarovikLabel9"
        Me.DrarovikLabel9.Size = New System.Drawing.Size(104, 13)
        Me.DrarovikLabel9.TabIndex = 21
        Me.DrarovikLabel9.Tag = "PNLVACANT"
        Me.DrarovikLabel9.Text = "Application template"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 288)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Common Details"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 260)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Further Details"
        '
        'ddlCANDIDATE_COMMON_DETAILS
        '
        Me.ddlCANDIDATE_COMMON_DETAILS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlCANDIDATE_COMMON_DETAILS.FormattingEnabled = True
        Me.ddlCANDIDATE_COMMON_DETAILS.Location = New System.Drawing.Point(144, 280)
        Me.ddlCANDIDATE_COMMON_DETAILS.Name = "ddlCANDIDATE_COMMON_DETAILS"
        Me.ddlCANDIDATE_COMMON_DETAILS.Size = New System.Drawing.Size(234, 21)
        Me.ddlCANDIDATE_COMMON_DETAILS.TabIndex = 18
        '
        'ddlCANDIDATE_FURTHER_DETAILS
        '
        Me.ddlCANDIDATE_FURTHER_DETAILS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlCANDIDATE_FURTHER_DETAILS.FormattingEnabled = True
        Me.ddlCANDIDATE_FURTHER_DETAILS.Location = New System.Drawing.Point(144, 252)
        Me.ddlCANDIDATE_FURTHER_DETAILS.Name = "ddlCANDIDATE_FURTHER_DETAILS"
        Me.ddlCANDIDATE_FURTHER_DETAILS.Size = New System.Drawing.Size(234, 21)
        Me.ddlCANDIDATE_FURTHER_DETAILS.TabIndex = 17
        '
        'ddlCANDIDATE_REFERENCES_ID
        '
        Me.ddlCANDIDATE_REFERENCES_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlCANDIDATE_REFERENCES_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlCANDIDATE_REFERENCES_ID.FormattingEnabled = True
        Me.ddlCANDIDATE_REFERENCES_ID.Location = New System.Drawing.Point(144, 225)
        Me.ddlCANDIDATE_REFERENCES_ID.Name = "ddlCANDIDATE_REFERENCES_ID"
        Me.ddlCANDIDATE_REFERENCES_ID.Size = New System.Drawing.Size(234, 21)
        Me.ddlCANDIDATE_REFERENCES_ID.TabIndex = 16
        '
        'ddlCANDIDATE_EXPERIENCE_ID
        '
        Me.ddlCANDIDATE_EXPERIENCE_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlCANDIDATE_EXPERIENCE_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlCANDIDATE_EXPERIENCE_ID.FormattingEnabled = True
        Me.ddlCANDIDATE_EXPERIENCE_ID.Location = New System.Drawing.Point(144, 198)
        Me.ddlCANDIDATE_EXPERIENCE_ID.Name = "ddlCANDIDATE_EXPERIENCE_ID"
        Me.ddlCANDIDATE_EXPERIENCE_ID.Size = New System.Drawing.Size(234, 21)
        Me.ddlCANDIDATE_EXPERIENCE_ID.TabIndex = 15
        '
        'DrarovikLabel7
        '
        Me.DrarovikLabel7.AutoSize = True
        Me.DrarovikLabel7.Location = New System.Drawing.Point(10, 228)
        Me.DrarovikLabel7.Name = "DrarovikLabel7"
        Me.DrarovikLabel7.Size = New System.Drawing.Size(62, 13)
        Me.DrarovikLabel7.TabIndex = 14
        Me.DrarovikLabel7.Tag = "PNLVACANT"
        Me.DrarovikLabel7.Text = "References"
        '
        'DrarovikLabel8
        '
        Me.DrarovikLabel8.AutoSize = True
        Me.DrarovikLabel8.Location = New System.Drawing.Point(10, 201)
        Me.DrarovikLabel8.Name = "DrarovikLabel8"
        Me.DrarovikLabel8.Size = New System.Drawing.Size(60, 13)
        Me.DrarovikLabel8.TabIndex = 13
        Me.DrarovikLabel8.Tag = "PNLVACANT"
        Me.DrarovikLabel8.Text = "Experience"
        '
        'ddlCANDIDATE_CREDENTIALS_ID
        '
        Me.ddlCANDIDATE_CREDENTIALS_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlCANDIDATE_CREDENTIALS_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlCANDIDATE_CREDENTIALS_ID.FormattingEnabled = True
        Me.ddlCANDIDATE_CREDENTIALS_ID.Location = New System.Drawing.Point(144, 171)
        Me.ddlCANDIDATE_CREDENTIALS_ID.Name = "ddlCANDIDATE_CREDENTIALS_ID"
        Me.ddlCANDIDATE_CREDENTIALS_ID.Size = New System.Drawing.Size(234, 21)
        Me.ddlCANDIDATE_CREDENTIALS_ID.TabIndex = 12
        '
        'ddlCANDIDATE_PROFILE_ID
        '
        Me.ddlCANDIDATE_PROFILE_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlCANDIDATE_PROFILE_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlCANDIDATE_PROFILE_ID.FormattingEnabled = True
        Me.ddlCANDIDATE_PROFILE_ID.Location = New System.Drawing.Point(144, 144)
        Me.ddlCANDIDATE_PROFILE_ID.Name = "ddlCANDIDATE_PROFILE_ID"
        Me.ddlCANDIDATE_PROFILE_ID.Size = New System.Drawing.Size(234, 21)
        Me.ddlCANDIDATE_PROFILE_ID.TabIndex = 11
        '
        'DrarovikLabel5
        '
        Me.DrarovikLabel5.AutoSize = True
        Me.DrarovikLabel5.Location = New System.Drawing.Point(10, 174)
        Me.DrarovikLabel5.Name = "DrarovikLabel5"
        Me.DrarovikLabel5.Size = New System.Drawing.Size(61, 13)
        Me.DrarovikLabel5.TabIndex = 10
        Me.DrarovikLabel5.Tag = "PNLVACANT"
        Me.DrarovikLabel5.Text = "Credentials"
        '
        'DrarovikLabel6
        '
        Me.DrarovikLabel6.AutoSize = True
        Me.DrarovikLabel6.Location = New System.Drawing.Point(10, 147)
        Me.DrarovikLabel6.Name = "DrarovikLabel6"
        Me.DrarovikLabel6.Size = New System.Drawing.Size(37, 13)
        Me.DrarovikLabel6.TabIndex = 9
        Me.DrarovikLabel6.Tag = "PNLVACANT"
        Me.DrarovikLabel6.Text = "Profile"
        '
        'ddlVACANCY_DETAIL_ID
        '
        Me.ddlVACANCY_DETAIL_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlVACANCY_DETAIL_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlVACANCY_DETAIL_ID.FormattingEnabled = True
        Me.ddlVACANCY_DETAIL_ID.Location = New System.Drawing.Point(144, 90)
        Me.ddlVACANCY_DETAIL_ID.Name = "ddlVACANCY_DETAIL_ID"
        Me.ddlVACANCY_DETAIL_ID.Size = New System.Drawing.Size(234, 21)
        Me.ddlVACANCY_DETAIL_ID.TabIndex = 8
        '
        'ddlVACANCY_SUMMARY_ID
        '
        Me.ddlVACANCY_SUMMARY_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlVACANCY_SUMMARY_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlVACANCY_SUMMARY_ID.FormattingEnabled = True
        Me.ddlVACANCY_SUMMARY_ID.Location = New System.Drawing.Point(144, 63)
        Me.ddlVACANCY_SUMMARY_ID.Name = "ddlVACANCY_SUMMARY_ID"
        Me.ddlVACANCY_SUMMARY_ID.Size = New System.Drawing.Size(234, 21)
        Me.ddlVACANCY_SUMMARY_ID.TabIndex = 7
        '
        'DrarovikLabel4
        '
        Me.DrarovikLabel4.AutoSize = True
        Me.DrarovikLabel4.Location = New System.Drawing.Point(10, 120)
        Me.DrarovikLabel4.Name = "DrarovikLabel4"
        Me.DrarovikLabel4.Size = New System.Drawing.Size(88, 13)
        Me.DrarovikLabel4.TabIndex = 6
        Me.DrarovikLabel4.Tag = "PNLVACANT"
        Me.DrarovikLabel4.Text = "Candidate Forms"
        '
        'DrarovikLabel1
        '
        Me.DrarovikLabel1.AutoSize = True
        Me.DrarovikLabel1.Location = New System.Drawing.Point(10, 93)
        Me.DrarovikLabel1.Name = "DrarovikLabel1"
        Me.DrarovikLabel1.Size = New System.Drawing.Size(46, 13)
        Me.DrarovikLabel1.TabIndex = 5
        Me.DrarovikLabel1.Tag = "PNLVACANT"
        Me.DrarovikLabel1.Text = "Detailed"
        '
        'DrarovikLabel2
        '
        Me.DrarovikLabel2.AutoSize = True
        Me.DrarovikLabel2.Location = New System.Drawing.Point(10, 66)
        Me.DrarovikLabel2.Name = "DrarovikLabel2"
        Me.DrarovikLabel2.Size = New System.Drawing.Size(51, 13)
        Me.DrarovikLabel2.TabIndex = 4
        Me.DrarovikLabel2.Tag = "PNLVACANT"
        Me.DrarovikLabel2.Text = "Summary"
        '
        'DrarovikLabel3
        '
        Me.DrarovikLabel3.AutoSize = True
        Me.DrarovikLabel3.Location = New System.Drawing.Point(10, 39)
        Me.DrarovikLabel3.Name = "DrarovikLabel3"
        Me.DrarovikLabel3.Size = New System.Drawing.Size(79, 13)
        Me.DrarovikLabel3.TabIndex = 3
        Me.DrarovikLabel3.Tag = "PNLVACANT"
        Me.DrarovikLabel3.Text = "Vacancy Forms"
        '
        'UltraExplorerBarContainerControl9
        '
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.txtGROUP_ID)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.lblGROUP_ID)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.txtRECRUIT_ID)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.txtADMIN_ID)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.lblRECRUIT_ID)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.lblADMIN_ID)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.txtALT_MAN_ID)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.lblALT_MAN_ID)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.txtMAN_ID)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.lblMAN_ID)
        Me.UltraExplorerBarContainerControl9.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl9.Name = "UltraExplorerBarContainerControl9"
        Me.UltraExplorerBarContainerControl9.Size = New System.Drawing.Size(873, 150)
        Me.UltraExplorerBarContainerControl9.TabIndex = 7
        Me.UltraExplorerBarContainerControl9.Visible = False
        '
        'txtGROUP_ID
        '
        Me.txtGROUP_ID.AutoSize = True
        Me.txtGROUP_ID.Entity = "PNLVACANT"
        Me.txtGROUP_ID.Field = "GROUP_ID"
        Me.txtGROUP_ID.IgnoreLeavers = False
        Me.txtGROUP_ID.Location = New System.Drawing.Point(144, 121)
        Me.txtGROUP_ID.Mandatory = Nothing
        Me.txtGROUP_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGROUP_ID.Mode = Nothing
        Me.txtGROUP_ID.Name = "txtGROUP_ID"
        Me.txtGROUP_ID.Size = New System.Drawing.Size(484, 32)
        Me.txtGROUP_ID.TabIndex = 74
        Me.txtGROUP_ID.Where = Nothing
        Me.txtGROUP_ID.XRef = Nothing
        Me.txtGROUP_ID.XRefString = Nothing
        '
        'lblGROUP_ID
        '
        Me.lblGROUP_ID.AutoSize = True
        Me.lblGROUP_ID.Location = New System.Drawing.Point(10, 126)
        Me.lblGROUP_ID.Name = "lblGROUP_ID"
        Me.lblGROUP_ID.Size = New System.Drawing.Size(82, 13)
        Me.lblGROUP_ID.TabIndex = 77
        Me.lblGROUP_ID.Tag = "PNLVACANT"
        Me.lblGROUP_ID.Text = "Interview Panel"
        '
        'txtRECRUIT_ID
        '
        Me.txtRECRUIT_ID.AutoSize = True
        Me.txtRECRUIT_ID.Entity = "PNLVACANT"
        Me.txtRECRUIT_ID.Field = "RECRUIT_ID"
        Me.txtRECRUIT_ID.IgnoreLeavers = False
        Me.txtRECRUIT_ID.Location = New System.Drawing.Point(144, 94)
        Me.txtRECRUIT_ID.Mandatory = Nothing
        Me.txtRECRUIT_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRECRUIT_ID.Mode = Nothing
        Me.txtRECRUIT_ID.Name = "txtRECRUIT_ID"
        Me.txtRECRUIT_ID.Size = New System.Drawing.Size(484, 32)
        Me.txtRECRUIT_ID.TabIndex = 73
        Me.txtRECRUIT_ID.Where = Nothing
        Me.txtRECRUIT_ID.XRef = Nothing
        Me.txtRECRUIT_ID.XRefString = Nothing
        '
        'txtADMIN_ID
        '
        Me.txtADMIN_ID.AutoSize = True
        Me.txtADMIN_ID.Entity = "PNLVACANT"
        Me.txtADMIN_ID.Field = "ADMIN_ID"
        Me.txtADMIN_ID.IgnoreLeavers = False
        Me.txtADMIN_ID.Location = New System.Drawing.Point(144, 67)
        Me.txtADMIN_ID.Mandatory = Nothing
        Me.txtADMIN_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtADMIN_ID.Mode = Nothing
        Me.txtADMIN_ID.Name = "txtADMIN_ID"
        Me.txtADMIN_ID.Size = New System.Drawing.Size(484, 32)
        Me.txtADMIN_ID.TabIndex = 72
        Me.txtADMIN_ID.Where = Nothing
        Me.txtADMIN_ID.XRef = Nothing
        Me.txtADMIN_ID.XRefString = Nothing
        '
        'lblRECRUIT_ID
        '
        Me.lblRECRUIT_ID.AutoSize = True
        Me.lblRECRUIT_ID.Location = New System.Drawing.Point(10, 99)
        Me.lblRECRUIT_ID.Name = "lblRECRUIT_ID"
        Me.lblRECRUIT_ID.Size = New System.Drawing.Size(51, 13)
        Me.lblRECRUIT_ID.TabIndex = 76
        Me.lblRECRUIT_ID.Tag = "PNLVACANT"
        Me.lblRECRUIT_ID.Text = "Recruiter"
        '
        'lblADMIN_ID
        '
        Me.lblADMIN_ID.AutoSize = True
        Me.lblADMIN_ID.Location = New System.Drawing.Point(10, 72)
        Me.lblADMIN_ID.Name = "lblADMIN_ID"
        Me.lblADMIN_ID.Size = New System.Drawing.Size(71, 13)
        Me.lblADMIN_ID.TabIndex = 75
        Me.lblADMIN_ID.Tag = "PNLVACANT"
        Me.lblADMIN_ID.Text = "Administrator"
        '
        'txtALT_MAN_ID
        '
        Me.txtALT_MAN_ID.AutoSize = True
        Me.txtALT_MAN_ID.Entity = "PNLVACANT"
        Me.txtALT_MAN_ID.Field = "ALT_MAN_ID"
        Me.txtALT_MAN_ID.IgnoreLeavers = False
        Me.txtALT_MAN_ID.Location = New System.Drawing.Point(144, 36)
        Me.txtALT_MAN_ID.Mandatory = Nothing
        Me.txtALT_MAN_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtALT_MAN_ID.Mode = Nothing
        Me.txtALT_MAN_ID.Name = "txtALT_MAN_ID"
        Me.txtALT_MAN_ID.Size = New System.Drawing.Size(484, 32)
        Me.txtALT_MAN_ID.TabIndex = 69
        Me.txtALT_MAN_ID.Where = Nothing
        Me.txtALT_MAN_ID.XRef = "PNLMAN"
        Me.txtALT_MAN_ID.XRefString = Nothing
        '
        'lblALT_MAN_ID
        '
        Me.lblALT_MAN_ID.AutoSize = True
        Me.lblALT_MAN_ID.Location = New System.Drawing.Point(10, 40)
        Me.lblALT_MAN_ID.Name = "lblALT_MAN_ID"
        Me.lblALT_MAN_ID.Size = New System.Drawing.Size(119, 13)
        Me.lblALT_MAN_ID.TabIndex = 71
        Me.lblALT_MAN_ID.Tag = "PNLVACANT"
        Me.lblALT_MAN_ID.Text = "Alternate Line Manager"
        '
        'txtMAN_ID
        '
        Me.txtMAN_ID.AutoSize = True
        Me.txtMAN_ID.Entity = "PNLVACANT"
        Me.txtMAN_ID.Field = "MAN_ID"
        Me.txtMAN_ID.IgnoreLeavers = False
        Me.txtMAN_ID.Location = New System.Drawing.Point(144, 6)
        Me.txtMAN_ID.Mandatory = Nothing
        Me.txtMAN_ID.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMAN_ID.Mode = Nothing
        Me.txtMAN_ID.Name = "txtMAN_ID"
        Me.txtMAN_ID.Size = New System.Drawing.Size(484, 32)
        Me.txtMAN_ID.TabIndex = 68
        Me.txtMAN_ID.Where = Nothing
        Me.txtMAN_ID.XRef = "PNLMAN"
        Me.txtMAN_ID.XRefString = Nothing
        '
        'lblMAN_ID
        '
        Me.lblMAN_ID.AutoSize = True
        Me.lblMAN_ID.Location = New System.Drawing.Point(10, 10)
        Me.lblMAN_ID.Name = "lblMAN_ID"
        Me.lblMAN_ID.Size = New System.Drawing.Size(71, 13)
        Me.lblMAN_ID.TabIndex = 70
        Me.lblMAN_ID.Tag = "PNLVACANT"
        Me.lblMAN_ID.Text = "Line Manager"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblMessages)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(939, 24)
        Me.Panel1.TabIndex = 1
        Me.Panel1.Text = "Panel1"
        '
        'lblMessages
        '
        Me.lblMessages.AutoSize = True
        Me.lblMessages.Location = New System.Drawing.Point(4, 5)
        Me.lblMessages.Name = "lblMessages"
        Me.lblMessages.Size = New System.Drawing.Size(52, 13)
        Me.lblMessages.TabIndex = 0
        Me.lblMessages.Text = "Loading.."
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(200, 100)
        Me.Panel2.TabIndex = 2
        Me.Panel2.Text = "Panel2"
        '
        'txtORIGINAL_POST_REF
        '
        Me.txtORIGINAL_POST_REF.Decimals = 0
        Me.txtORIGINAL_POST_REF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtORIGINAL_POST_REF.Location = New System.Drawing.Point(144, 280)
        Me.txtORIGINAL_POST_REF.Name = "txtORIGINAL_POST_REF"
        Me.txtORIGINAL_POST_REF.Negatives = True
        Me.txtORIGINAL_POST_REF.Size = New System.Drawing.Size(123, 21)
        Me.txtORIGINAL_POST_REF.TabIndex = 65
        Me.txtORIGINAL_POST_REF.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Number
        Me.txtORIGINAL_POST_REF.UpperCase = False
        '
        'lblORIGINAL_POST_REF
        '
        Me.lblORIGINAL_POST_REF.AutoSize = True
        Me.lblORIGINAL_POST_REF.Location = New System.Drawing.Point(10, 286)
        Me.lblORIGINAL_POST_REF.Name = "lblORIGINAL_POST_REF"
        Me.lblORIGINAL_POST_REF.Size = New System.Drawing.Size(67, 13)
        Me.lblORIGINAL_POST_REF.TabIndex = 66
        Me.lblORIGINAL_POST_REF.Tag = "PNLVACANT"
        Me.lblORIGINAL_POST_REF.Text = "Original Post"
        '
        'chkRE_ADVERTISEMENT
        '
        Me.chkRE_ADVERTISEMENT.AutoSize = True
        Me.chkRE_ADVERTISEMENT.Location = New System.Drawing.Point(144, 257)
        Me.chkRE_ADVERTISEMENT.Name = "chkRE_ADVERTISEMENT"
        Me.chkRE_ADVERTISEMENT.Size = New System.Drawing.Size(15, 14)
        Me.chkRE_ADVERTISEMENT.TabIndex = 67
        Me.chkRE_ADVERTISEMENT.Tag = "PNLVACANT"
        Me.chkRE_ADVERTISEMENT.UseVisualStyleBackColor = True
        '
        'lblRE_ADVERTISEMENT
        '
        Me.lblRE_ADVERTISEMENT.AutoSize = True
        Me.lblRE_ADVERTISEMENT.Location = New System.Drawing.Point(10, 257)
        Me.lblRE_ADVERTISEMENT.Name = "lblRE_ADVERTISEMENT"
        Me.lblRE_ADVERTISEMENT.Size = New System.Drawing.Size(94, 13)
        Me.lblRE_ADVERTISEMENT.TabIndex = 68
        Me.lblRE_ADVERTISEMENT.Tag = "PNLVACANT"
        Me.lblRE_ADVERTISEMENT.Text = "Re-Advertisement"
        '
        'frmVacancy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(939, 507)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "frmVacancy"
        Me.Text = "Vacancy Record"
        Me.Controls.SetChildIndex(Me.Panel2, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.ControlGroups, 0)
        CType(Me.ControlGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ControlGroups.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl1.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl1.PerformLayout()
        CType(Me.txtWEEKS_PER_YEAR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBarContainerControl2.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl2.PerformLayout()
        Me.UltraExplorerBarContainerControl7.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl7.PerformLayout()
        Me.UltraExplorerBarContainerControl5.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tstSaveInterviewTemplate.ResumeLayout(False)
        Me.tstSaveInterviewTemplate.PerformLayout()
        Me.UltraExplorerBarContainerControl4.ResumeLayout(False)
        CType(Me.gexResources, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBarContainerControl3.ResumeLayout(False)
        CType(Me.gexCandidates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBarContainerControl6.ResumeLayout(False)
        CType(Me.gexInterviews, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBarContainerControl8.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl8.PerformLayout()
        Me.UltraExplorerBarContainerControl9.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl9.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
