Partial Class frmCandidate
    Inherits GarraRia.frmDrarovikMaint

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup9 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup10 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCandidate))
        Me.UltraExplorerBarContainerControl1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
        Me.lblCalcAge = New GarraRia.DrarovikLabel
        Me.txtE_MAIL = New System.Windows.Forms.TextBox
        Me.cmdSelect = New System.Windows.Forms.Button
        Me.cmdAttachs = New System.Windows.Forms.Button
        Me.cmdStage = New System.Windows.Forms.Button
        Me.cmdAppoint = New System.Windows.Forms.Button
        Me.txtSEQ_ID = New GarraRia.DrarovikTextBox
        Me.ddlSTAGE_ID = New System.Windows.Forms.ComboBox
        Me.ddlREC_SOURCE_ID = New System.Windows.Forms.ComboBox
        Me.txtEMP_ID = New GarraRia.DrarovikTextBox
        Me.ddlMARITAL_STATUS = New System.Windows.Forms.ComboBox
        Me.ddlSEX_ID = New System.Windows.Forms.ComboBox
        Me.dtpCAN_DOB = New GarraRia.DrarovikDate
        Me.txtNI_NUMBER = New GarraRia.DrarovikTextBox
        Me.txtREFERENCE_ID = New GarraRia.DrarovikTextBox
        Me.ddlCAN_TITLE = New System.Windows.Forms.ComboBox
        Me.txtPHONE_FAX = New GarraRia.DrarovikTextBox
        Me.txtPHONE_OFFICE = New GarraRia.DrarovikTextBox
        Me.txtPHONE_HOME = New GarraRia.DrarovikTextBox
        Me.txtPOST_CODE = New GarraRia.DrarovikTextBox
        Me.txtADD_5 = New GarraRia.DrarovikTextBox
        Me.txtADD_4 = New GarraRia.DrarovikTextBox
        Me.txtADD_3 = New GarraRia.DrarovikTextBox
        Me.txtADD_2 = New GarraRia.DrarovikTextBox
        Me.txtADD_1 = New GarraRia.DrarovikTextBox
        Me.txtCAN_SURNAME = New GarraRia.DrarovikTextBox
        Me.txtCAN_INITS = New GarraRia.DrarovikTextBox
        Me.txtCAN_FORENAME = New GarraRia.DrarovikTextBox
        Me.lblSTAGE_ID = New GarraRia.DrarovikLabel
        Me.lblSEQ_ID = New GarraRia.DrarovikLabel
        Me.lblREC_SOURCE_ID = New GarraRia.DrarovikLabel
        Me.lblMARITAL_STATUS = New GarraRia.DrarovikLabel
        Me.lblSEX_ID = New GarraRia.DrarovikLabel
        Me.lblCAN_DOB = New GarraRia.DrarovikLabel
        Me.lblNI_NUMBER = New GarraRia.DrarovikLabel
        Me.lblREFERENCE_ID = New GarraRia.DrarovikLabel
        Me.lblE_MAIL = New GarraRia.DrarovikLabel
        Me.lblPHONE_FAX = New GarraRia.DrarovikLabel
        Me.lblPHONE_OFFICE = New GarraRia.DrarovikLabel
        Me.lblPHONE_HOME = New GarraRia.DrarovikLabel
        Me.lblPOST_CODE = New GarraRia.DrarovikLabel
        Me.lblADD_ID = New GarraRia.DrarovikLabel
        Me.lblCAN_SURNAME = New GarraRia.DrarovikLabel
        Me.lblCAN_INITS = New GarraRia.DrarovikLabel
        Me.lblCAN_FORENAME = New GarraRia.DrarovikLabel
        Me.lblCAN_TITLE = New GarraRia.DrarovikLabel
        Me.UltraExplorerBarContainerControl10 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
        Me.lblInvited_Int_true = New GarraRia.DrarovikLabel
        Me.dtpDate_Int_true = New GarraRia.DrarovikDate
        Me.lblDATE_APP_REC = New GarraRia.DrarovikLabel
        Me.lblDATE_REJ_SENT = New GarraRia.DrarovikLabel
        Me.dtpDATE_APP_REC = New GarraRia.DrarovikDate
        Me.dtpDATE_REJ_SENT = New GarraRia.DrarovikDate
        Me.UltraExplorerBarContainerControl2 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
        Me.cmdCRB = New System.Windows.Forms.Button
        Me.lblCriminalChecks = New GarraRia.DrarovikLabel
        Me.cmdNI = New System.Windows.Forms.Button
        Me.chkREG_DIS = New System.Windows.Forms.CheckBox
        Me.txtAGE_BAND_ID = New GarraRia.DrarovikXref
        Me.txtETHORIG_ID = New GarraRia.DrarovikXref
        Me.txtCOLOUR_ID = New GarraRia.DrarovikXref
        Me.txtNATIONALITY_ID = New GarraRia.DrarovikXref
        Me.lblNI = New GarraRia.DrarovikLabel
        Me.lblAGE_BAND_ID = New GarraRia.DrarovikLabel
        Me.lblDISABILITY_ID = New GarraRia.DrarovikLabel
        Me.lblETHORIG_ID = New GarraRia.DrarovikLabel
        Me.lblCOLOUR_ID = New GarraRia.DrarovikLabel
        Me.lblNATIONALITY_ID = New GarraRia.DrarovikLabel
        Me.UltraExplorerBarContainerControl3 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
        Me.CredentialsGridButtons = New GarraRia.DrarovikGridButtons
        Me.gexCredentials = New Janus.Windows.GridEX.GridEX
        Me.UltraExplorerBarContainerControl4 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
        Me.InterviewsGridButtons = New GarraRia.DrarovikGridButtons
        Me.gexInterviews = New Janus.Windows.GridEX.GridEX
        Me.UltraExplorerBarContainerControl9 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
        Me.lbl_Int_Loc_Postcode = New GarraRia.DrarovikLabel
        Me.txt_loc_postcode = New GarraRia.DrarovikTextBox
        Me.txt_loc_add_5 = New GarraRia.DrarovikTextBox
        Me.txt_loc_add_4 = New GarraRia.DrarovikTextBox
        Me.txt_loc_add_3 = New GarraRia.DrarovikTextBox
        Me.txt_loc_add_2 = New GarraRia.DrarovikTextBox
        Me.txt_loc_add_1 = New GarraRia.DrarovikTextBox
        Me.txtInt_loc_name = New GarraRia.DrarovikTextBox
        Me.lblInt_Loc_Name = New GarraRia.DrarovikLabel
        Me.xrefInterviewer = New GarraRia.DrarovikXref
        Me.lblInterviewer = New GarraRia.DrarovikLabel
        Me.txtInt_End_Time = New GarraRia.DrarovikTextBox
        Me.lblInt_End_time = New GarraRia.DrarovikLabel
        Me.txtInt_Start_Time = New GarraRia.DrarovikTextBox
        Me.lblInt_Start_Time = New GarraRia.DrarovikLabel
        Me.dtpDate_Int = New GarraRia.DrarovikDate
        Me.lbDate_int = New GarraRia.DrarovikLabel
        Me.lblDATE_INV_INT = New GarraRia.DrarovikLabel
        Me.dtpDATE_INV_INT = New GarraRia.DrarovikDate
        Me.UltraExplorerBarContainerControl5 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
        Me.RefereesGridButtons = New GarraRia.DrarovikGridButtons
        Me.gexReferees = New Janus.Windows.GridEX.GridEX
        Me.UltraExplorerBarContainerControl7 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
        Me.PrevEmpGridButtons = New GarraRia.DrarovikGridButtons
        Me.gexPrevEmp = New Janus.Windows.GridEX.GridEX
        Me.UltraExplorerBarContainerControl8 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
        Me.AttributesGridButtons = New GarraRia.DrarovikGridButtons
        Me.gexAttributes = New Janus.Windows.GridEX.GridEX
        Me.UltraExplorerBarContainerControl6 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
        Me.gexHistory = New Janus.Windows.GridEX.GridEX
        Me.DrarovikLabel1 = New GarraRia.DrarovikLabel
        CType(Me.ControlGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ControlGroups.SuspendLayout()
        Me.UltraExplorerBarContainerControl1.SuspendLayout()
        Me.UltraExplorerBarContainerControl10.SuspendLayout()
        Me.UltraExplorerBarContainerControl2.SuspendLayout()
        Me.UltraExplorerBarContainerControl3.SuspendLayout()
        CType(Me.gexCredentials, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBarContainerControl4.SuspendLayout()
        CType(Me.gexInterviews, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBarContainerControl9.SuspendLayout()
        Me.UltraExplorerBarContainerControl5.SuspendLayout()
        CType(Me.gexReferees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBarContainerControl7.SuspendLayout()
        CType(Me.gexPrevEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBarContainerControl8.SuspendLayout()
        CType(Me.gexAttributes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBarContainerControl6.SuspendLayout()
        CType(Me.gexHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ControlGroups
        '
        Me.ControlGroups.AnimationSpeed = Infragistics.Win.UltraWinExplorerBar.AnimationSpeed.Slow
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl1)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl2)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl3)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl4)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl5)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl6)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl7)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl8)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl9)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl10)
        UltraExplorerBarGroup1.Container = Me.UltraExplorerBarContainerControl1
        UltraExplorerBarGroup1.Settings.ContainerHeight = 675
        UltraExplorerBarGroup1.Text = "Details"
        UltraExplorerBarGroup2.Container = Me.UltraExplorerBarContainerControl10
        UltraExplorerBarGroup2.Expanded = False
        UltraExplorerBarGroup2.Settings.ContainerHeight = 106
        UltraExplorerBarGroup2.Text = "Key Dates"
        UltraExplorerBarGroup3.Container = Me.UltraExplorerBarContainerControl2
        UltraExplorerBarGroup3.Expanded = False
        UltraExplorerBarGroup3.Settings.ContainerHeight = 198
        UltraExplorerBarGroup3.Text = "Equality"
        UltraExplorerBarGroup4.Container = Me.UltraExplorerBarContainerControl3
        UltraExplorerBarGroup4.Expanded = False
        UltraExplorerBarGroup4.Settings.ContainerHeight = 185
        UltraExplorerBarGroup4.Text = "Credentials"
        UltraExplorerBarGroup5.Container = Me.UltraExplorerBarContainerControl4
        UltraExplorerBarGroup5.Expanded = False
        UltraExplorerBarGroup5.Settings.ContainerHeight = 185
        UltraExplorerBarGroup5.Text = "Interviews"
        UltraExplorerBarGroup6.Container = Me.UltraExplorerBarContainerControl9
        UltraExplorerBarGroup6.Expanded = False
        UltraExplorerBarGroup6.Settings.ContainerHeight = 364
        UltraExplorerBarGroup6.Text = "Interviews"
        UltraExplorerBarGroup7.Container = Me.UltraExplorerBarContainerControl5
        UltraExplorerBarGroup7.Expanded = False
        UltraExplorerBarGroup7.Settings.ContainerHeight = 185
        UltraExplorerBarGroup7.Text = "Referees"
        UltraExplorerBarGroup8.Container = Me.UltraExplorerBarContainerControl7
        UltraExplorerBarGroup8.Expanded = False
        UltraExplorerBarGroup8.Settings.ContainerHeight = 185
        UltraExplorerBarGroup8.Text = "Previous Employment"
        UltraExplorerBarGroup9.Container = Me.UltraExplorerBarContainerControl8
        UltraExplorerBarGroup9.Expanded = False
        UltraExplorerBarGroup9.Settings.ContainerHeight = 185
        UltraExplorerBarGroup9.Text = "Attributes"
        UltraExplorerBarGroup10.Container = Me.UltraExplorerBarContainerControl6
        UltraExplorerBarGroup10.Expanded = False
        UltraExplorerBarGroup10.Settings.ContainerHeight = 132
        UltraExplorerBarGroup10.Text = "History"
        Me.ControlGroups.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1, UltraExplorerBarGroup2, UltraExplorerBarGroup3, UltraExplorerBarGroup4, UltraExplorerBarGroup5, UltraExplorerBarGroup6, UltraExplorerBarGroup7, UltraExplorerBarGroup8, UltraExplorerBarGroup9, UltraExplorerBarGroup10})
        Me.ControlGroups.GroupSettings.AllowDrag = Infragistics.Win.DefaultableBoolean.[False]
        Me.ControlGroups.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.Navigation
        Me.ControlGroups.ItemSettings.ForceSerialization = True
        Me.ControlGroups.Margins.ForceSerialization = True
        Me.ControlGroups.Size = New System.Drawing.Size(939, 507)
        Me.ControlGroups.TabIndex = 0
        '
        'UltraExplorerBarContainerControl1
        '
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblCalcAge)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtE_MAIL)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.cmdSelect)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.cmdAttachs)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.cmdStage)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.cmdAppoint)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtSEQ_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.ddlSTAGE_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.ddlREC_SOURCE_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtEMP_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.ddlMARITAL_STATUS)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.ddlSEX_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.dtpCAN_DOB)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtNI_NUMBER)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtREFERENCE_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.ddlCAN_TITLE)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtPHONE_FAX)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtPHONE_OFFICE)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtPHONE_HOME)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtPOST_CODE)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtADD_5)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtADD_4)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtADD_3)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtADD_2)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtADD_1)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtCAN_SURNAME)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtCAN_INITS)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtCAN_FORENAME)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblSTAGE_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblSEQ_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblREC_SOURCE_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblMARITAL_STATUS)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblSEX_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblCAN_DOB)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblNI_NUMBER)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblREFERENCE_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblE_MAIL)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblPHONE_FAX)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblPHONE_OFFICE)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblPHONE_HOME)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblPOST_CODE)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblADD_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblCAN_SURNAME)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblCAN_INITS)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblCAN_FORENAME)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblCAN_TITLE)
        Me.UltraExplorerBarContainerControl1.Location = New System.Drawing.Point(28, 47)
        Me.UltraExplorerBarContainerControl1.Name = "UltraExplorerBarContainerControl1"
        Me.UltraExplorerBarContainerControl1.Size = New System.Drawing.Size(873, 675)
        Me.UltraExplorerBarContainerControl1.TabIndex = 0
        '
        'lblCalcAge
        '
        Me.lblCalcAge.AutoSize = True
        Me.lblCalcAge.Location = New System.Drawing.Point(256, 511)
        Me.lblCalcAge.Name = "lblCalcAge"
        Me.lblCalcAge.Size = New System.Drawing.Size(61, 13)
        Me.lblCalcAge.TabIndex = 30
        Me.lblCalcAge.Text = "DrarovikLabel1"
        '
        'txtE_MAIL
        '
        Me.txtE_MAIL.Location = New System.Drawing.Point(173, 427)
        Me.txtE_MAIL.MaxLength = 100
        Me.txtE_MAIL.Name = "txtE_MAIL"
        Me.txtE_MAIL.Size = New System.Drawing.Size(260, 21)
        Me.txtE_MAIL.TabIndex = 17
        '
        'cmdSelect
        '
        Me.cmdSelect.FlatAppearance.BorderSize = 0
        Me.cmdSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelect.Image = My.Resources.Resources.pointer
        Me.cmdSelect.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSelect.Location = New System.Drawing.Point(99, 0)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(52, 54)
        Me.cmdSelect.TabIndex = 3
        Me.cmdSelect.Text = "Select"
        Me.cmdSelect.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSelect.UseVisualStyleBackColor = True
        '
        'cmdAttachs
        '
        Me.cmdAttachs.FlatAppearance.BorderSize = 0
        Me.cmdAttachs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAttachs.Image = My.Resources.Resources.attachment
        Me.cmdAttachs.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAttachs.Location = New System.Drawing.Point(151, 0)
        Me.cmdAttachs.Name = "cmdAttachs"
        Me.cmdAttachs.Size = New System.Drawing.Size(72, 54)
        Me.cmdAttachs.TabIndex = 2
        Me.cmdAttachs.Text = "Attach"
        Me.cmdAttachs.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAttachs.UseVisualStyleBackColor = True
        '
        'cmdStage
        '
        Me.cmdStage.FlatAppearance.BorderSize = 0
        Me.cmdStage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStage.Image = My.Resources.Resources.stage
        Me.cmdStage.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdStage.Location = New System.Drawing.Point(47, 0)
        Me.cmdStage.Name = "cmdStage"
        Me.cmdStage.Size = New System.Drawing.Size(52, 54)
        Me.cmdStage.TabIndex = 1
        Me.cmdStage.Text = "Stage"
        Me.cmdStage.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdStage.UseVisualStyleBackColor = True
        '
        'cmdAppoint
        '
        Me.cmdAppoint.FlatAppearance.BorderSize = 0
        Me.cmdAppoint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAppoint.Image = CType(resources.GetObject("cmdAppoint.Image"), System.Drawing.Image)
        Me.cmdAppoint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAppoint.Location = New System.Drawing.Point(0, 0)
        Me.cmdAppoint.Name = "cmdAppoint"
        Me.cmdAppoint.Size = New System.Drawing.Size(52, 54)
        Me.cmdAppoint.TabIndex = 0
        Me.cmdAppoint.Text = "Appoint"
        Me.cmdAppoint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAppoint.UseVisualStyleBackColor = False
        '
        'txtSEQ_ID
        '
        Me.txtSEQ_ID.Decimals = 0
        Me.txtSEQ_ID.Enabled = False
        Me.txtSEQ_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSEQ_ID.Location = New System.Drawing.Point(173, 619)
        Me.txtSEQ_ID.MaxLength = 10
        Me.txtSEQ_ID.Name = "txtSEQ_ID"
        Me.txtSEQ_ID.Negatives = True
        Me.txtSEQ_ID.Size = New System.Drawing.Size(99, 21)
        Me.txtSEQ_ID.TabIndex = 28
        Me.txtSEQ_ID.Tag = "PNLCAND"
        Me.txtSEQ_ID.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtSEQ_ID.UpperCase = False
        '
        'ddlSTAGE_ID
        '
        Me.ddlSTAGE_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlSTAGE_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlSTAGE_ID.FormattingEnabled = True
        Me.ddlSTAGE_ID.Location = New System.Drawing.Point(173, 646)
        Me.ddlSTAGE_ID.Name = "ddlSTAGE_ID"
        Me.ddlSTAGE_ID.Size = New System.Drawing.Size(260, 21)
        Me.ddlSTAGE_ID.TabIndex = 29
        Me.ddlSTAGE_ID.Tag = "PNLCAND"
        '
        'ddlREC_SOURCE_ID
        '
        Me.ddlREC_SOURCE_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlREC_SOURCE_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlREC_SOURCE_ID.FormattingEnabled = True
        Me.ddlREC_SOURCE_ID.Location = New System.Drawing.Point(173, 592)
        Me.ddlREC_SOURCE_ID.Name = "ddlREC_SOURCE_ID"
        Me.ddlREC_SOURCE_ID.Size = New System.Drawing.Size(260, 21)
        Me.ddlREC_SOURCE_ID.TabIndex = 27
        Me.ddlREC_SOURCE_ID.Tag = "PNLCAND"
        '
        'txtEMP_ID
        '
        Me.txtEMP_ID.Decimals = 0
        Me.txtEMP_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEMP_ID.Location = New System.Drawing.Point(377, 535)
        Me.txtEMP_ID.Name = "txtEMP_ID"
        Me.txtEMP_ID.Negatives = True
        Me.txtEMP_ID.Size = New System.Drawing.Size(55, 21)
        Me.txtEMP_ID.TabIndex = 22
        Me.txtEMP_ID.Tag = "PNLCAND"
        Me.txtEMP_ID.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtEMP_ID.UpperCase = False
        Me.txtEMP_ID.Visible = False
        '
        'ddlMARITAL_STATUS
        '
        Me.ddlMARITAL_STATUS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlMARITAL_STATUS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlMARITAL_STATUS.FormattingEnabled = True
        Me.ddlMARITAL_STATUS.Location = New System.Drawing.Point(173, 562)
        Me.ddlMARITAL_STATUS.Name = "ddlMARITAL_STATUS"
        Me.ddlMARITAL_STATUS.Size = New System.Drawing.Size(260, 21)
        Me.ddlMARITAL_STATUS.TabIndex = 23
        Me.ddlMARITAL_STATUS.Tag = "PNLCAND"
        '
        'ddlSEX_ID
        '
        Me.ddlSEX_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlSEX_ID.FormattingEnabled = True
        Me.ddlSEX_ID.Location = New System.Drawing.Point(173, 535)
        Me.ddlSEX_ID.Name = "ddlSEX_ID"
        Me.ddlSEX_ID.Size = New System.Drawing.Size(182, 21)
        Me.ddlSEX_ID.TabIndex = 21
        Me.ddlSEX_ID.Tag = "PNLCAND"
        '
        'dtpCAN_DOB
        '
        Me.dtpCAN_DOB.BackColor = System.Drawing.SystemColors.Window
        Me.dtpCAN_DOB.Location = New System.Drawing.Point(173, 508)
        Me.dtpCAN_DOB.Name = "dtpCAN_DOB"
        Me.dtpCAN_DOB.Size = New System.Drawing.Size(83, 21)
        Me.dtpCAN_DOB.TabIndex = 20
        Me.dtpCAN_DOB.Tag = "PNLCAND"
        Me.dtpCAN_DOB.Value = New Date(0)
        '
        'txtNI_NUMBER
        '
        Me.txtNI_NUMBER.Decimals = 0
        Me.txtNI_NUMBER.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNI_NUMBER.Location = New System.Drawing.Point(173, 481)
        Me.txtNI_NUMBER.MaxLength = 10
        Me.txtNI_NUMBER.Name = "txtNI_NUMBER"
        Me.txtNI_NUMBER.Negatives = True
        Me.txtNI_NUMBER.Size = New System.Drawing.Size(99, 21)
        Me.txtNI_NUMBER.TabIndex = 19
        Me.txtNI_NUMBER.Tag = "PNLCAND"
        Me.txtNI_NUMBER.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtNI_NUMBER.UpperCase = False
        '
        'txtREFERENCE_ID
        '
        Me.txtREFERENCE_ID.Decimals = 0
        Me.txtREFERENCE_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtREFERENCE_ID.Location = New System.Drawing.Point(173, 454)
        Me.txtREFERENCE_ID.MaxLength = 25
        Me.txtREFERENCE_ID.Name = "txtREFERENCE_ID"
        Me.txtREFERENCE_ID.Negatives = True
        Me.txtREFERENCE_ID.Size = New System.Drawing.Size(182, 21)
        Me.txtREFERENCE_ID.TabIndex = 18
        Me.txtREFERENCE_ID.Tag = "PNLCAND"
        Me.txtREFERENCE_ID.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtREFERENCE_ID.UpperCase = False
        '
        'ddlCAN_TITLE
        '
        Me.ddlCAN_TITLE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlCAN_TITLE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlCAN_TITLE.FormattingEnabled = True
        Me.ddlCAN_TITLE.Location = New System.Drawing.Point(173, 76)
        Me.ddlCAN_TITLE.Name = "ddlCAN_TITLE"
        Me.ddlCAN_TITLE.Size = New System.Drawing.Size(153, 21)
        Me.ddlCAN_TITLE.TabIndex = 4
        Me.ddlCAN_TITLE.Tag = "PNLCAND"
        '
        'txtPHONE_FAX
        '
        Me.txtPHONE_FAX.Decimals = 0
        Me.txtPHONE_FAX.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPHONE_FAX.Location = New System.Drawing.Point(173, 400)
        Me.txtPHONE_FAX.MaxLength = 40
        Me.txtPHONE_FAX.Name = "txtPHONE_FAX"
        Me.txtPHONE_FAX.Negatives = False
        Me.txtPHONE_FAX.Size = New System.Drawing.Size(153, 21)
        Me.txtPHONE_FAX.TabIndex = 16
        Me.txtPHONE_FAX.Tag = "PNLCAND"
        Me.txtPHONE_FAX.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtPHONE_FAX.UpperCase = False
        '
        'txtPHONE_OFFICE
        '
        Me.txtPHONE_OFFICE.Decimals = 0
        Me.txtPHONE_OFFICE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPHONE_OFFICE.Location = New System.Drawing.Point(173, 373)
        Me.txtPHONE_OFFICE.MaxLength = 40
        Me.txtPHONE_OFFICE.Name = "txtPHONE_OFFICE"
        Me.txtPHONE_OFFICE.Negatives = False
        Me.txtPHONE_OFFICE.Size = New System.Drawing.Size(153, 21)
        Me.txtPHONE_OFFICE.TabIndex = 15
        Me.txtPHONE_OFFICE.Tag = "PNLCAND"
        Me.txtPHONE_OFFICE.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtPHONE_OFFICE.UpperCase = False
        '
        'txtPHONE_HOME
        '
        Me.txtPHONE_HOME.Decimals = 0
        Me.txtPHONE_HOME.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPHONE_HOME.Location = New System.Drawing.Point(173, 346)
        Me.txtPHONE_HOME.MaxLength = 40
        Me.txtPHONE_HOME.Name = "txtPHONE_HOME"
        Me.txtPHONE_HOME.Negatives = False
        Me.txtPHONE_HOME.Size = New System.Drawing.Size(153, 21)
        Me.txtPHONE_HOME.TabIndex = 14
        Me.txtPHONE_HOME.Tag = "PNLCAND"
        Me.txtPHONE_HOME.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtPHONE_HOME.UpperCase = False
        '
        'txtPOST_CODE
        '
        Me.txtPOST_CODE.Decimals = 0
        Me.txtPOST_CODE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPOST_CODE.Location = New System.Drawing.Point(173, 319)
        Me.txtPOST_CODE.MaxLength = 15
        Me.txtPOST_CODE.Name = "txtPOST_CODE"
        Me.txtPOST_CODE.Negatives = True
        Me.txtPOST_CODE.Size = New System.Drawing.Size(81, 21)
        Me.txtPOST_CODE.TabIndex = 13
        Me.txtPOST_CODE.Tag = "PNLCAND"
        Me.txtPOST_CODE.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtPOST_CODE.UpperCase = False
        '
        'txtADD_5
        '
        Me.txtADD_5.Decimals = 0
        Me.txtADD_5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtADD_5.Location = New System.Drawing.Point(173, 292)
        Me.txtADD_5.MaxLength = 40
        Me.txtADD_5.Name = "txtADD_5"
        Me.txtADD_5.Negatives = True
        Me.txtADD_5.Size = New System.Drawing.Size(303, 21)
        Me.txtADD_5.TabIndex = 12
        Me.txtADD_5.Tag = "PNLCAND"
        Me.txtADD_5.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtADD_5.UpperCase = False
        '
        'txtADD_4
        '
        Me.txtADD_4.Decimals = 0
        Me.txtADD_4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtADD_4.Location = New System.Drawing.Point(173, 265)
        Me.txtADD_4.MaxLength = 40
        Me.txtADD_4.Name = "txtADD_4"
        Me.txtADD_4.Negatives = True
        Me.txtADD_4.Size = New System.Drawing.Size(303, 21)
        Me.txtADD_4.TabIndex = 11
        Me.txtADD_4.Tag = "PNLCAND"
        Me.txtADD_4.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtADD_4.UpperCase = False
        '
        'txtADD_3
        '
        Me.txtADD_3.Decimals = 0
        Me.txtADD_3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtADD_3.Location = New System.Drawing.Point(173, 238)
        Me.txtADD_3.MaxLength = 40
        Me.txtADD_3.Name = "txtADD_3"
        Me.txtADD_3.Negatives = True
        Me.txtADD_3.Size = New System.Drawing.Size(303, 21)
        Me.txtADD_3.TabIndex = 10
        Me.txtADD_3.Tag = "PNLCAND"
        Me.txtADD_3.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtADD_3.UpperCase = False
        '
        'txtADD_2
        '
        Me.txtADD_2.Decimals = 0
        Me.txtADD_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtADD_2.Location = New System.Drawing.Point(173, 211)
        Me.txtADD_2.MaxLength = 40
        Me.txtADD_2.Name = "txtADD_2"
        Me.txtADD_2.Negatives = True
        Me.txtADD_2.Size = New System.Drawing.Size(303, 21)
        Me.txtADD_2.TabIndex = 9
        Me.txtADD_2.Tag = "PNLCAND"
        Me.txtADD_2.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtADD_2.UpperCase = False
        '
        'txtADD_1
        '
        Me.txtADD_1.Decimals = 0
        Me.txtADD_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtADD_1.Location = New System.Drawing.Point(173, 184)
        Me.txtADD_1.MaxLength = 40
        Me.txtADD_1.Name = "txtADD_1"
        Me.txtADD_1.Negatives = True
        Me.txtADD_1.Size = New System.Drawing.Size(303, 21)
        Me.txtADD_1.TabIndex = 8
        Me.txtADD_1.Tag = "PNLCAND"
        Me.txtADD_1.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtADD_1.UpperCase = False
        '
        'txtCAN_SURNAME
        '
        Me.txtCAN_SURNAME.Decimals = 0
        Me.txtCAN_SURNAME.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCAN_SURNAME.Location = New System.Drawing.Point(173, 157)
        Me.txtCAN_SURNAME.MaxLength = 40
        Me.txtCAN_SURNAME.Name = "txtCAN_SURNAME"
        Me.txtCAN_SURNAME.Negatives = True
        Me.txtCAN_SURNAME.Size = New System.Drawing.Size(303, 21)
        Me.txtCAN_SURNAME.TabIndex = 7
        Me.txtCAN_SURNAME.Tag = "PNLCAND"
        Me.txtCAN_SURNAME.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtCAN_SURNAME.UpperCase = False
        '
        'txtCAN_INITS
        '
        Me.txtCAN_INITS.Decimals = 0
        Me.txtCAN_INITS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCAN_INITS.Location = New System.Drawing.Point(173, 130)
        Me.txtCAN_INITS.MaxLength = 5
        Me.txtCAN_INITS.Name = "txtCAN_INITS"
        Me.txtCAN_INITS.Negatives = True
        Me.txtCAN_INITS.Size = New System.Drawing.Size(50, 21)
        Me.txtCAN_INITS.TabIndex = 6
        Me.txtCAN_INITS.Tag = "PNLCAND"
        Me.txtCAN_INITS.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtCAN_INITS.UpperCase = False
        '
        'txtCAN_FORENAME
        '
        Me.txtCAN_FORENAME.Decimals = 0
        Me.txtCAN_FORENAME.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCAN_FORENAME.Location = New System.Drawing.Point(173, 103)
        Me.txtCAN_FORENAME.MaxLength = 40
        Me.txtCAN_FORENAME.Name = "txtCAN_FORENAME"
        Me.txtCAN_FORENAME.Negatives = True
        Me.txtCAN_FORENAME.Size = New System.Drawing.Size(153, 21)
        Me.txtCAN_FORENAME.TabIndex = 5
        Me.txtCAN_FORENAME.Tag = "PNLCAND"
        Me.txtCAN_FORENAME.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtCAN_FORENAME.UpperCase = False
        '
        'lblSTAGE_ID
        '
        Me.lblSTAGE_ID.AutoSize = True
        Me.lblSTAGE_ID.Location = New System.Drawing.Point(8, 649)
        Me.lblSTAGE_ID.Name = "lblSTAGE_ID"
        Me.lblSTAGE_ID.Size = New System.Drawing.Size(86, 13)
        Me.lblSTAGE_ID.TabIndex = 20
        Me.lblSTAGE_ID.Tag = "PNLCAND"
        Me.lblSTAGE_ID.Text = "Candidate stage"
        '
        'lblSEQ_ID
        '
        Me.lblSEQ_ID.AutoSize = True
        Me.lblSEQ_ID.Location = New System.Drawing.Point(8, 622)
        Me.lblSEQ_ID.Name = "lblSEQ_ID"
        Me.lblSEQ_ID.Size = New System.Drawing.Size(95, 13)
        Me.lblSEQ_ID.TabIndex = 19
        Me.lblSEQ_ID.Tag = "PNLCAND"
        Me.lblSEQ_ID.Text = "System Reference"
        '
        'lblREC_SOURCE_ID
        '
        Me.lblREC_SOURCE_ID.AutoSize = True
        Me.lblREC_SOURCE_ID.Location = New System.Drawing.Point(8, 595)
        Me.lblREC_SOURCE_ID.Name = "lblREC_SOURCE_ID"
        Me.lblREC_SOURCE_ID.Size = New System.Drawing.Size(113, 13)
        Me.lblREC_SOURCE_ID.TabIndex = 18
        Me.lblREC_SOURCE_ID.Tag = "PNLCAND"
        Me.lblREC_SOURCE_ID.Text = "Recruitment Resource"
        '
        'lblMARITAL_STATUS
        '
        Me.lblMARITAL_STATUS.AutoSize = True
        Me.lblMARITAL_STATUS.Location = New System.Drawing.Point(8, 565)
        Me.lblMARITAL_STATUS.Name = "lblMARITAL_STATUS"
        Me.lblMARITAL_STATUS.Size = New System.Drawing.Size(72, 13)
        Me.lblMARITAL_STATUS.TabIndex = 14
        Me.lblMARITAL_STATUS.Tag = "PNLCAND"
        Me.lblMARITAL_STATUS.Text = "Marital status"
        '
        'lblSEX_ID
        '
        Me.lblSEX_ID.AutoSize = True
        Me.lblSEX_ID.Location = New System.Drawing.Point(8, 538)
        Me.lblSEX_ID.Name = "lblSEX_ID"
        Me.lblSEX_ID.Size = New System.Drawing.Size(42, 13)
        Me.lblSEX_ID.TabIndex = 13
        Me.lblSEX_ID.Tag = "PNLCAND"
        Me.lblSEX_ID.Text = "Gender"
        '
        'lblCAN_DOB
        '
        Me.lblCAN_DOB.AutoSize = True
        Me.lblCAN_DOB.Location = New System.Drawing.Point(8, 511)
        Me.lblCAN_DOB.Name = "lblCAN_DOB"
        Me.lblCAN_DOB.Size = New System.Drawing.Size(68, 13)
        Me.lblCAN_DOB.TabIndex = 12
        Me.lblCAN_DOB.Tag = "PNLCAND"
        Me.lblCAN_DOB.Text = "Date of Birth"
        '
        'lblNI_NUMBER
        '
        Me.lblNI_NUMBER.AutoSize = True
        Me.lblNI_NUMBER.Location = New System.Drawing.Point(8, 484)
        Me.lblNI_NUMBER.Name = "lblNI_NUMBER"
        Me.lblNI_NUMBER.Size = New System.Drawing.Size(58, 13)
        Me.lblNI_NUMBER.TabIndex = 11
        Me.lblNI_NUMBER.Tag = "PNLCAND"
        Me.lblNI_NUMBER.Text = "NI Number"
        '
        'lblREFERENCE_ID
        '
        Me.lblREFERENCE_ID.AutoSize = True
        Me.lblREFERENCE_ID.Location = New System.Drawing.Point(8, 457)
        Me.lblREFERENCE_ID.Name = "lblREFERENCE_ID"
        Me.lblREFERENCE_ID.Size = New System.Drawing.Size(57, 13)
        Me.lblREFERENCE_ID.TabIndex = 10
        Me.lblREFERENCE_ID.Tag = "PNLCAND"
        Me.lblREFERENCE_ID.Text = "Reference"
        '
        'lblE_MAIL
        '
        Me.lblE_MAIL.AutoSize = True
        Me.lblE_MAIL.Location = New System.Drawing.Point(8, 430)
        Me.lblE_MAIL.Name = "lblE_MAIL"
        Me.lblE_MAIL.Size = New System.Drawing.Size(31, 13)
        Me.lblE_MAIL.TabIndex = 9
        Me.lblE_MAIL.Tag = "PNLCAND"
        Me.lblE_MAIL.Text = "Email"
        '
        'lblPHONE_FAX
        '
        Me.lblPHONE_FAX.AutoSize = True
        Me.lblPHONE_FAX.Location = New System.Drawing.Point(8, 403)
        Me.lblPHONE_FAX.Name = "lblPHONE_FAX"
        Me.lblPHONE_FAX.Size = New System.Drawing.Size(25, 13)
        Me.lblPHONE_FAX.TabIndex = 8
        Me.lblPHONE_FAX.Tag = "PNLCAND"
        Me.lblPHONE_FAX.Text = "Fax"
        '
        'lblPHONE_OFFICE
        '
        Me.lblPHONE_OFFICE.AutoSize = True
        Me.lblPHONE_OFFICE.Location = New System.Drawing.Point(8, 376)
        Me.lblPHONE_OFFICE.Name = "lblPHONE_OFFICE"
        Me.lblPHONE_OFFICE.Size = New System.Drawing.Size(109, 13)
        Me.lblPHONE_OFFICE.TabIndex = 7
        Me.lblPHONE_OFFICE.Tag = "PNLCAND"
        Me.lblPHONE_OFFICE.Text = "Office Phone Number"
        '
        'lblPHONE_HOME
        '
        Me.lblPHONE_HOME.AutoSize = True
        Me.lblPHONE_HOME.Location = New System.Drawing.Point(8, 349)
        Me.lblPHONE_HOME.Name = "lblPHONE_HOME"
        Me.lblPHONE_HOME.Size = New System.Drawing.Size(107, 13)
        Me.lblPHONE_HOME.TabIndex = 6
        Me.lblPHONE_HOME.Tag = "PNLCAND"
        Me.lblPHONE_HOME.Text = "Home Phone Number"
        '
        'lblPOST_CODE
        '
        Me.lblPOST_CODE.AutoSize = True
        Me.lblPOST_CODE.Location = New System.Drawing.Point(8, 322)
        Me.lblPOST_CODE.Name = "lblPOST_CODE"
        Me.lblPOST_CODE.Size = New System.Drawing.Size(56, 13)
        Me.lblPOST_CODE.TabIndex = 5
        Me.lblPOST_CODE.Tag = "PNLCAND"
        Me.lblPOST_CODE.Text = "Post Code"
        '
        'lblADD_ID
        '
        Me.lblADD_ID.AutoSize = True
        Me.lblADD_ID.Location = New System.Drawing.Point(8, 187)
        Me.lblADD_ID.Name = "lblADD_ID"
        Me.lblADD_ID.Size = New System.Drawing.Size(46, 13)
        Me.lblADD_ID.TabIndex = 4
        Me.lblADD_ID.Tag = "PNLCAND"
        Me.lblADD_ID.Text = "Address"
        '
        'lblCAN_SURNAME
        '
        Me.lblCAN_SURNAME.AutoSize = True
        Me.lblCAN_SURNAME.Location = New System.Drawing.Point(8, 160)
        Me.lblCAN_SURNAME.Name = "lblCAN_SURNAME"
        Me.lblCAN_SURNAME.Size = New System.Drawing.Size(49, 13)
        Me.lblCAN_SURNAME.TabIndex = 3
        Me.lblCAN_SURNAME.Tag = "PNLCAND"
        Me.lblCAN_SURNAME.Text = "Surname"
        '
        'lblCAN_INITS
        '
        Me.lblCAN_INITS.AutoSize = True
        Me.lblCAN_INITS.Location = New System.Drawing.Point(8, 133)
        Me.lblCAN_INITS.Name = "lblCAN_INITS"
        Me.lblCAN_INITS.Size = New System.Drawing.Size(38, 13)
        Me.lblCAN_INITS.TabIndex = 2
        Me.lblCAN_INITS.Tag = "PNLCAND"
        Me.lblCAN_INITS.Text = "Initials"
        '
        'lblCAN_FORENAME
        '
        Me.lblCAN_FORENAME.AutoSize = True
        Me.lblCAN_FORENAME.Location = New System.Drawing.Point(8, 106)
        Me.lblCAN_FORENAME.Name = "lblCAN_FORENAME"
        Me.lblCAN_FORENAME.Size = New System.Drawing.Size(60, 13)
        Me.lblCAN_FORENAME.TabIndex = 1
        Me.lblCAN_FORENAME.Tag = "PNLCAND"
        Me.lblCAN_FORENAME.Text = "Forenames"
        '
        'lblCAN_TITLE
        '
        Me.lblCAN_TITLE.AutoSize = True
        Me.lblCAN_TITLE.Location = New System.Drawing.Point(8, 79)
        Me.lblCAN_TITLE.Name = "lblCAN_TITLE"
        Me.lblCAN_TITLE.Size = New System.Drawing.Size(27, 13)
        Me.lblCAN_TITLE.TabIndex = 0
        Me.lblCAN_TITLE.Tag = "PNLCAND"
        Me.lblCAN_TITLE.Text = "Title"
        '
        'UltraExplorerBarContainerControl10
        '
        Me.UltraExplorerBarContainerControl10.Controls.Add(Me.lblInvited_Int_true)
        Me.UltraExplorerBarContainerControl10.Controls.Add(Me.dtpDate_Int_true)
        Me.UltraExplorerBarContainerControl10.Controls.Add(Me.lblDATE_APP_REC)
        Me.UltraExplorerBarContainerControl10.Controls.Add(Me.lblDATE_REJ_SENT)
        Me.UltraExplorerBarContainerControl10.Controls.Add(Me.dtpDATE_APP_REC)
        Me.UltraExplorerBarContainerControl10.Controls.Add(Me.dtpDATE_REJ_SENT)
        Me.UltraExplorerBarContainerControl10.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl10.Name = "UltraExplorerBarContainerControl10"
        Me.UltraExplorerBarContainerControl10.Size = New System.Drawing.Size(873, 106)
        Me.UltraExplorerBarContainerControl10.TabIndex = 9
        Me.UltraExplorerBarContainerControl10.Visible = False
        '
        'lblInvited_Int_true
        '
        Me.lblInvited_Int_true.AutoSize = True
        Me.lblInvited_Int_true.Location = New System.Drawing.Point(8, 11)
        Me.lblInvited_Int_true.Name = "lblInvited_Int_true"
        Me.lblInvited_Int_true.Size = New System.Drawing.Size(107, 13)
        Me.lblInvited_Int_true.TabIndex = 26
        Me.lblInvited_Int_true.Tag = "PNLCAND"
        Me.lblInvited_Int_true.Text = "Invited for Interview"
        '
        'dtpDate_Int_true
        '
        Me.dtpDate_Int_true.BackColor = System.Drawing.SystemColors.Window
        Me.dtpDate_Int_true.Location = New System.Drawing.Point(173, 7)
        Me.dtpDate_Int_true.Name = "dtpDate_Int_true"
        Me.dtpDate_Int_true.Size = New System.Drawing.Size(83, 21)
        Me.dtpDate_Int_true.TabIndex = 27
        Me.dtpDate_Int_true.Tag = "PNLCAND"
        Me.dtpDate_Int_true.Value = New Date(0)
        '
        'lblDATE_APP_REC
        '
        Me.lblDATE_APP_REC.AutoSize = True
        Me.lblDATE_APP_REC.Location = New System.Drawing.Point(8, 39)
        Me.lblDATE_APP_REC.Name = "lblDATE_APP_REC"
        Me.lblDATE_APP_REC.Size = New System.Drawing.Size(106, 13)
        Me.lblDATE_APP_REC.TabIndex = 15
        Me.lblDATE_APP_REC.Tag = "PNLCAND"
        Me.lblDATE_APP_REC.Text = "Application Received"
        '
        'lblDATE_REJ_SENT
        '
        Me.lblDATE_REJ_SENT.AutoSize = True
        Me.lblDATE_REJ_SENT.Location = New System.Drawing.Point(8, 66)
        Me.lblDATE_REJ_SENT.Name = "lblDATE_REJ_SENT"
        Me.lblDATE_REJ_SENT.Size = New System.Drawing.Size(77, 13)
        Me.lblDATE_REJ_SENT.TabIndex = 17
        Me.lblDATE_REJ_SENT.Tag = "PNLCAND"
        Me.lblDATE_REJ_SENT.Text = "Rejection Sent"
        '
        'dtpDATE_APP_REC
        '
        Me.dtpDATE_APP_REC.BackColor = System.Drawing.SystemColors.Window
        Me.dtpDATE_APP_REC.Location = New System.Drawing.Point(173, 36)
        Me.dtpDATE_APP_REC.Name = "dtpDATE_APP_REC"
        Me.dtpDATE_APP_REC.Size = New System.Drawing.Size(83, 21)
        Me.dtpDATE_APP_REC.TabIndex = 24
        Me.dtpDATE_APP_REC.Tag = "PNLCAND"
        Me.dtpDATE_APP_REC.Value = New Date(0)
        '
        'dtpDATE_REJ_SENT
        '
        Me.dtpDATE_REJ_SENT.BackColor = System.Drawing.SystemColors.Window
        Me.dtpDATE_REJ_SENT.Location = New System.Drawing.Point(173, 66)
        Me.dtpDATE_REJ_SENT.Name = "dtpDATE_REJ_SENT"
        Me.dtpDATE_REJ_SENT.Size = New System.Drawing.Size(83, 21)
        Me.dtpDATE_REJ_SENT.TabIndex = 26
        Me.dtpDATE_REJ_SENT.Tag = "PNLCAND"
        Me.dtpDATE_REJ_SENT.Value = New Date(0)
        '
        'UltraExplorerBarContainerControl2
        '
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.cmdCRB)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblCriminalChecks)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.cmdNI)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.chkREG_DIS)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.txtAGE_BAND_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.txtETHORIG_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.txtCOLOUR_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.txtNATIONALITY_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblNI)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblAGE_BAND_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblDISABILITY_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblETHORIG_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblCOLOUR_ID)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblNATIONALITY_ID)
        Me.UltraExplorerBarContainerControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl2.Name = "UltraExplorerBarContainerControl2"
        Me.UltraExplorerBarContainerControl2.Size = New System.Drawing.Size(873, 198)
        Me.UltraExplorerBarContainerControl2.TabIndex = 1
        Me.UltraExplorerBarContainerControl2.Visible = False
        '
        'cmdCRB
        '
        Me.cmdCRB.Location = New System.Drawing.Point(173, 140)
        Me.cmdCRB.Name = "cmdCRB"
        Me.cmdCRB.Size = New System.Drawing.Size(27, 21)
        Me.cmdCRB.TabIndex = 5
        Me.cmdCRB.Text = "..."
        Me.cmdCRB.UseVisualStyleBackColor = True
        '
        'lblCriminalChecks
        '
        Me.lblCriminalChecks.AutoSize = True
        Me.lblCriminalChecks.Location = New System.Drawing.Point(10, 144)
        Me.lblCriminalChecks.Name = "lblCriminalChecks"
        Me.lblCriminalChecks.Size = New System.Drawing.Size(64, 13)
        Me.lblCriminalChecks.TabIndex = 12
        Me.lblCriminalChecks.Tag = "PNLCAND"
        Me.lblCriminalChecks.Text = "CRB Checks"
        '
        'cmdNI
        '
        Me.cmdNI.Location = New System.Drawing.Point(173, 167)
        Me.cmdNI.Name = "cmdNI"
        Me.cmdNI.Size = New System.Drawing.Size(27, 21)
        Me.cmdNI.TabIndex = 6
        Me.cmdNI.Text = "..."
        Me.cmdNI.UseVisualStyleBackColor = True
        '
        'chkREG_DIS
        '
        Me.chkREG_DIS.AutoSize = True
        Me.chkREG_DIS.Location = New System.Drawing.Point(173, 87)
        Me.chkREG_DIS.Name = "chkREG_DIS"
        Me.chkREG_DIS.Size = New System.Drawing.Size(15, 14)
        Me.chkREG_DIS.TabIndex = 3
        Me.chkREG_DIS.Tag = "PNLCAND"
        Me.chkREG_DIS.UseVisualStyleBackColor = True
        '
        'txtAGE_BAND_ID
        '
        Me.txtAGE_BAND_ID.AutoSize = True
        Me.txtAGE_BAND_ID.Entity = "PNLCAND"
        Me.txtAGE_BAND_ID.Field = "AGE_BAND_ID"
        Me.txtAGE_BAND_ID.IgnoreLeavers = False
        Me.txtAGE_BAND_ID.Location = New System.Drawing.Point(173, 110)
        Me.txtAGE_BAND_ID.Mandatory = Nothing
        Me.txtAGE_BAND_ID.Mode = Nothing
        Me.txtAGE_BAND_ID.Name = "txtAGE_BAND_ID"
        Me.txtAGE_BAND_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtAGE_BAND_ID.TabIndex = 4
        Me.txtAGE_BAND_ID.Tag = "PNLCAND"
        Me.txtAGE_BAND_ID.Where = Nothing
        Me.txtAGE_BAND_ID.XRef = "PNLAGEBND"
        Me.txtAGE_BAND_ID.XRefString = Nothing
        '
        'txtETHORIG_ID
        '
        Me.txtETHORIG_ID.AutoSize = True
        Me.txtETHORIG_ID.Entity = "PNLCAND"
        Me.txtETHORIG_ID.Field = "ETHORIG_ID"
        Me.txtETHORIG_ID.IgnoreLeavers = False
        Me.txtETHORIG_ID.Location = New System.Drawing.Point(173, 56)
        Me.txtETHORIG_ID.Mandatory = Nothing
        Me.txtETHORIG_ID.Mode = Nothing
        Me.txtETHORIG_ID.Name = "txtETHORIG_ID"
        Me.txtETHORIG_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtETHORIG_ID.TabIndex = 2
        Me.txtETHORIG_ID.Tag = "PNLCAND"
        Me.txtETHORIG_ID.Where = Nothing
        Me.txtETHORIG_ID.XRef = "PNLETHNIC"
        Me.txtETHORIG_ID.XRefString = Nothing
        '
        'txtCOLOUR_ID
        '
        Me.txtCOLOUR_ID.AutoSize = True
        Me.txtCOLOUR_ID.Entity = "PNLCAND"
        Me.txtCOLOUR_ID.Field = "COLOUR_ID"
        Me.txtCOLOUR_ID.IgnoreLeavers = False
        Me.txtCOLOUR_ID.Location = New System.Drawing.Point(173, 29)
        Me.txtCOLOUR_ID.Mandatory = Nothing
        Me.txtCOLOUR_ID.Mode = Nothing
        Me.txtCOLOUR_ID.Name = "txtCOLOUR_ID"
        Me.txtCOLOUR_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtCOLOUR_ID.TabIndex = 1
        Me.txtCOLOUR_ID.Tag = "PNLCAND"
        Me.txtCOLOUR_ID.Where = Nothing
        Me.txtCOLOUR_ID.XRef = "PNLCOLOUR"
        Me.txtCOLOUR_ID.XRefString = Nothing
        '
        'txtNATIONALITY_ID
        '
        Me.txtNATIONALITY_ID.AutoSize = True
        Me.txtNATIONALITY_ID.Entity = "PNLCAND"
        Me.txtNATIONALITY_ID.Field = "NATIONALITY_ID"
        Me.txtNATIONALITY_ID.IgnoreLeavers = False
        Me.txtNATIONALITY_ID.Location = New System.Drawing.Point(173, 2)
        Me.txtNATIONALITY_ID.Mandatory = Nothing
        Me.txtNATIONALITY_ID.Mode = Nothing
        Me.txtNATIONALITY_ID.Name = "txtNATIONALITY_ID"
        Me.txtNATIONALITY_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtNATIONALITY_ID.TabIndex = 0
        Me.txtNATIONALITY_ID.Tag = "PNLCAND"
        Me.txtNATIONALITY_ID.Where = Nothing
        Me.txtNATIONALITY_ID.XRef = "PNLNATION"
        Me.txtNATIONALITY_ID.XRefString = Nothing
        '
        'lblNI
        '
        Me.lblNI.AutoSize = True
        Me.lblNI.Location = New System.Drawing.Point(10, 171)
        Me.lblNI.Name = "lblNI"
        Me.lblNI.Size = New System.Drawing.Size(98, 13)
        Me.lblNI.TabIndex = 10
        Me.lblNI.Tag = "PNLCAND"
        Me.lblNI.Text = "Equality Monitoring"
        '
        'lblAGE_BAND_ID
        '
        Me.lblAGE_BAND_ID.AutoSize = True
        Me.lblAGE_BAND_ID.Location = New System.Drawing.Point(10, 114)
        Me.lblAGE_BAND_ID.Name = "lblAGE_BAND_ID"
        Me.lblAGE_BAND_ID.Size = New System.Drawing.Size(53, 13)
        Me.lblAGE_BAND_ID.TabIndex = 9
        Me.lblAGE_BAND_ID.Tag = "PNLCAND"
        Me.lblAGE_BAND_ID.Text = "Age Band"
        '
        'lblDISABILITY_ID
        '
        Me.lblDISABILITY_ID.AutoSize = True
        Me.lblDISABILITY_ID.Location = New System.Drawing.Point(10, 87)
        Me.lblDISABILITY_ID.Name = "lblDISABILITY_ID"
        Me.lblDISABILITY_ID.Size = New System.Drawing.Size(49, 13)
        Me.lblDISABILITY_ID.TabIndex = 8
        Me.lblDISABILITY_ID.Tag = "PNLCAND"
        Me.lblDISABILITY_ID.Text = "Disability"
        '
        'lblETHORIG_ID
        '
        Me.lblETHORIG_ID.AutoSize = True
        Me.lblETHORIG_ID.Location = New System.Drawing.Point(10, 60)
        Me.lblETHORIG_ID.Name = "lblETHORIG_ID"
        Me.lblETHORIG_ID.Size = New System.Drawing.Size(67, 13)
        Me.lblETHORIG_ID.TabIndex = 7
        Me.lblETHORIG_ID.Tag = "PNLCAND"
        Me.lblETHORIG_ID.Text = "Ethnic Origin"
        '
        'lblCOLOUR_ID
        '
        Me.lblCOLOUR_ID.AutoSize = True
        Me.lblCOLOUR_ID.Location = New System.Drawing.Point(10, 33)
        Me.lblCOLOUR_ID.Name = "lblCOLOUR_ID"
        Me.lblCOLOUR_ID.Size = New System.Drawing.Size(84, 13)
        Me.lblCOLOUR_ID.TabIndex = 6
        Me.lblCOLOUR_ID.Tag = "PNLCAND"
        Me.lblCOLOUR_ID.Text = "Country of Birth"
        '
        'lblNATIONALITY_ID
        '
        Me.lblNATIONALITY_ID.AutoSize = True
        Me.lblNATIONALITY_ID.Location = New System.Drawing.Point(10, 6)
        Me.lblNATIONALITY_ID.Name = "lblNATIONALITY_ID"
        Me.lblNATIONALITY_ID.Size = New System.Drawing.Size(58, 13)
        Me.lblNATIONALITY_ID.TabIndex = 5
        Me.lblNATIONALITY_ID.Tag = "PNLCAND"
        Me.lblNATIONALITY_ID.Text = "Nationality"
        '
        'UltraExplorerBarContainerControl3
        '
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.CredentialsGridButtons)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.gexCredentials)
        Me.UltraExplorerBarContainerControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl3.Name = "UltraExplorerBarContainerControl3"
        Me.UltraExplorerBarContainerControl3.Size = New System.Drawing.Size(873, 185)
        Me.UltraExplorerBarContainerControl3.TabIndex = 2
        Me.UltraExplorerBarContainerControl3.Visible = False
        '
        'CredentialsGridButtons
        '
        Me.CredentialsGridButtons.BackColor = System.Drawing.Color.Transparent
        Me.CredentialsGridButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.CredentialsGridButtons.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CredentialsGridButtons.Location = New System.Drawing.Point(0, 0)
        Me.CredentialsGridButtons.Name = "CredentialsGridButtons"
        Me.CredentialsGridButtons.Size = New System.Drawing.Size(873, 50)
        Me.CredentialsGridButtons.TabIndex = 0
        '
        'gexCredentials
        '
        Me.gexCredentials.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexCredentials.Location = New System.Drawing.Point(0, 57)
        Me.gexCredentials.Name = "gexCredentials"
        Me.gexCredentials.Size = New System.Drawing.Size(870, 126)
        Me.gexCredentials.TabIndex = 1
        '
        'UltraExplorerBarContainerControl4
        '
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.InterviewsGridButtons)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.gexInterviews)
        Me.UltraExplorerBarContainerControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl4.Name = "UltraExplorerBarContainerControl4"
        Me.UltraExplorerBarContainerControl4.Size = New System.Drawing.Size(873, 185)
        Me.UltraExplorerBarContainerControl4.TabIndex = 3
        Me.UltraExplorerBarContainerControl4.Visible = False
        '
        'InterviewsGridButtons
        '
        Me.InterviewsGridButtons.BackColor = System.Drawing.Color.Transparent
        Me.InterviewsGridButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.InterviewsGridButtons.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InterviewsGridButtons.Location = New System.Drawing.Point(0, 0)
        Me.InterviewsGridButtons.Name = "InterviewsGridButtons"
        Me.InterviewsGridButtons.Size = New System.Drawing.Size(873, 50)
        Me.InterviewsGridButtons.TabIndex = 0
        '
        'gexInterviews
        '
        Me.gexInterviews.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexInterviews.Location = New System.Drawing.Point(0, 57)
        Me.gexInterviews.Name = "gexInterviews"
        Me.gexInterviews.Size = New System.Drawing.Size(870, 126)
        Me.gexInterviews.TabIndex = 1
        '
        'UltraExplorerBarContainerControl9
        '
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.lbl_Int_Loc_Postcode)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.txt_loc_postcode)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.txt_loc_add_5)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.txt_loc_add_4)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.txt_loc_add_3)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.txt_loc_add_2)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.txt_loc_add_1)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.txtInt_loc_name)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.lblInt_Loc_Name)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.xrefInterviewer)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.lblInterviewer)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.txtInt_End_Time)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.lblInt_End_time)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.txtInt_Start_Time)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.lblInt_Start_Time)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.dtpDate_Int)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.lbDate_int)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.lblDATE_INV_INT)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.dtpDATE_INV_INT)
        Me.UltraExplorerBarContainerControl9.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl9.Name = "UltraExplorerBarContainerControl9"
        Me.UltraExplorerBarContainerControl9.Size = New System.Drawing.Size(873, 364)
        Me.UltraExplorerBarContainerControl9.TabIndex = 8
        Me.UltraExplorerBarContainerControl9.Visible = False
        '
        'lbl_Int_Loc_Postcode
        '
        Me.lbl_Int_Loc_Postcode.AutoSize = True
        Me.lbl_Int_Loc_Postcode.Location = New System.Drawing.Point(11, 319)
        Me.lbl_Int_Loc_Postcode.Name = "lbl_Int_Loc_Postcode"
        Me.lbl_Int_Loc_Postcode.Size = New System.Drawing.Size(56, 13)
        Me.lbl_Int_Loc_Postcode.TabIndex = 43
        Me.lbl_Int_Loc_Postcode.Text = "Post Code"
        '
        'txt_loc_postcode
        '
        Me.txt_loc_postcode.Decimals = 0
        Me.txt_loc_postcode.Location = New System.Drawing.Point(173, 319)
        Me.txt_loc_postcode.Name = "txt_loc_postcode"
        Me.txt_loc_postcode.Negatives = True
        Me.txt_loc_postcode.Size = New System.Drawing.Size(84, 21)
        Me.txt_loc_postcode.TabIndex = 42
        Me.txt_loc_postcode.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txt_loc_postcode.UpperCase = False
        '
        'txt_loc_add_5
        '
        Me.txt_loc_add_5.Decimals = 0
        Me.txt_loc_add_5.Location = New System.Drawing.Point(173, 291)
        Me.txt_loc_add_5.Name = "txt_loc_add_5"
        Me.txt_loc_add_5.Negatives = True
        Me.txt_loc_add_5.Size = New System.Drawing.Size(237, 21)
        Me.txt_loc_add_5.TabIndex = 41
        Me.txt_loc_add_5.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txt_loc_add_5.UpperCase = False
        '
        'txt_loc_add_4
        '
        Me.txt_loc_add_4.Decimals = 0
        Me.txt_loc_add_4.Location = New System.Drawing.Point(174, 263)
        Me.txt_loc_add_4.Name = "txt_loc_add_4"
        Me.txt_loc_add_4.Negatives = True
        Me.txt_loc_add_4.Size = New System.Drawing.Size(236, 21)
        Me.txt_loc_add_4.TabIndex = 40
        Me.txt_loc_add_4.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txt_loc_add_4.UpperCase = False
        '
        'txt_loc_add_3
        '
        Me.txt_loc_add_3.Decimals = 0
        Me.txt_loc_add_3.Location = New System.Drawing.Point(175, 235)
        Me.txt_loc_add_3.Name = "txt_loc_add_3"
        Me.txt_loc_add_3.Negatives = True
        Me.txt_loc_add_3.Size = New System.Drawing.Size(235, 21)
        Me.txt_loc_add_3.TabIndex = 39
        Me.txt_loc_add_3.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txt_loc_add_3.UpperCase = False
        '
        'txt_loc_add_2
        '
        Me.txt_loc_add_2.Decimals = 0
        Me.txt_loc_add_2.Location = New System.Drawing.Point(175, 207)
        Me.txt_loc_add_2.Name = "txt_loc_add_2"
        Me.txt_loc_add_2.Negatives = True
        Me.txt_loc_add_2.Size = New System.Drawing.Size(235, 21)
        Me.txt_loc_add_2.TabIndex = 38
        Me.txt_loc_add_2.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txt_loc_add_2.UpperCase = False
        '
        'txt_loc_add_1
        '
        Me.txt_loc_add_1.Decimals = 0
        Me.txt_loc_add_1.Location = New System.Drawing.Point(175, 179)
        Me.txt_loc_add_1.Name = "txt_loc_add_1"
        Me.txt_loc_add_1.Negatives = True
        Me.txt_loc_add_1.Size = New System.Drawing.Size(235, 21)
        Me.txt_loc_add_1.TabIndex = 37
        Me.txt_loc_add_1.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txt_loc_add_1.UpperCase = False
        '
        'txtInt_loc_name
        '
        Me.txtInt_loc_name.Decimals = 0
        Me.txtInt_loc_name.Location = New System.Drawing.Point(174, 152)
        Me.txtInt_loc_name.Name = "txtInt_loc_name"
        Me.txtInt_loc_name.Negatives = True
        Me.txtInt_loc_name.Size = New System.Drawing.Size(236, 21)
        Me.txtInt_loc_name.TabIndex = 36
        Me.txtInt_loc_name.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtInt_loc_name.UpperCase = False
        '
        'lblInt_Loc_Name
        '
        Me.lblInt_Loc_Name.AutoSize = True
        Me.lblInt_Loc_Name.Location = New System.Drawing.Point(11, 155)
        Me.lblInt_Loc_Name.Name = "lblInt_Loc_Name"
        Me.lblInt_Loc_Name.Size = New System.Drawing.Size(89, 13)
        Me.lblInt_Loc_Name.TabIndex = 35
        Me.lblInt_Loc_Name.Text = "Location Address"
        '
        'xrefInterviewer
        '
        Me.xrefInterviewer.AutoSize = True
        Me.xrefInterviewer.Entity = "PNLCAND"
        Me.xrefInterviewer.Field = "int_interview_id"
        Me.xrefInterviewer.IgnoreLeavers = False
        Me.xrefInterviewer.Location = New System.Drawing.Point(173, 118)
        Me.xrefInterviewer.Mandatory = Nothing
        Me.xrefInterviewer.Mode = Nothing
        Me.xrefInterviewer.Name = "xrefInterviewer"
        Me.xrefInterviewer.Size = New System.Drawing.Size(364, 24)
        Me.xrefInterviewer.TabIndex = 34
        Me.xrefInterviewer.Tag = ""
        Me.xrefInterviewer.Where = Nothing
        Me.xrefInterviewer.XRef = ""
        Me.xrefInterviewer.XRefString = Nothing
        '
        'lblInterviewer
        '
        Me.lblInterviewer.AutoSize = True
        Me.lblInterviewer.Location = New System.Drawing.Point(8, 118)
        Me.lblInterviewer.Name = "lblInterviewer"
        Me.lblInterviewer.Size = New System.Drawing.Size(63, 13)
        Me.lblInterviewer.TabIndex = 33
        Me.lblInterviewer.Text = "Interviewer"
        '
        'txtInt_End_Time
        '
        Me.txtInt_End_Time.Decimals = 0
        Me.txtInt_End_Time.Location = New System.Drawing.Point(173, 90)
        Me.txtInt_End_Time.Name = "txtInt_End_Time"
        Me.txtInt_End_Time.Negatives = True
        Me.txtInt_End_Time.Size = New System.Drawing.Size(84, 21)
        Me.txtInt_End_Time.TabIndex = 31
        Me.txtInt_End_Time.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtInt_End_Time.UpperCase = False
        '
        'lblInt_End_time
        '
        Me.lblInt_End_time.AutoSize = True
        Me.lblInt_End_time.Location = New System.Drawing.Point(8, 93)
        Me.lblInt_End_time.Name = "lblInt_End_time"
        Me.lblInt_End_time.Size = New System.Drawing.Size(99, 13)
        Me.lblInt_End_time.TabIndex = 30
        Me.lblInt_End_time.Text = "Interview End Time"
        '
        'txtInt_Start_Time
        '
        Me.txtInt_Start_Time.Decimals = 0
        Me.txtInt_Start_Time.Location = New System.Drawing.Point(173, 63)
        Me.txtInt_Start_Time.Name = "txtInt_Start_Time"
        Me.txtInt_Start_Time.Negatives = True
        Me.txtInt_Start_Time.Size = New System.Drawing.Size(84, 21)
        Me.txtInt_Start_Time.TabIndex = 29
        Me.txtInt_Start_Time.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.ReadOnly
        Me.txtInt_Start_Time.UpperCase = False
        '
        'lblInt_Start_Time
        '
        Me.lblInt_Start_Time.AutoSize = True
        Me.lblInt_Start_Time.Location = New System.Drawing.Point(8, 63)
        Me.lblInt_Start_Time.Name = "lblInt_Start_Time"
        Me.lblInt_Start_Time.Size = New System.Drawing.Size(105, 13)
        Me.lblInt_Start_Time.TabIndex = 28
        Me.lblInt_Start_Time.Text = "Interview Start Time"
        '
        'dtpDate_Int
        '
        Me.dtpDate_Int.Location = New System.Drawing.Point(174, 36)
        Me.dtpDate_Int.Name = "dtpDate_Int"
        Me.dtpDate_Int.Size = New System.Drawing.Size(83, 21)
        Me.dtpDate_Int.TabIndex = 27
        Me.dtpDate_Int.Tag = "PNLCAND"
        Me.dtpDate_Int.Value = New Date(0)
        '
        'lbDate_int
        '
        Me.lbDate_int.AutoSize = True
        Me.lbDate_int.Location = New System.Drawing.Point(8, 36)
        Me.lbDate_int.Name = "lbDate_int"
        Me.lbDate_int.Size = New System.Drawing.Size(79, 13)
        Me.lbDate_int.TabIndex = 26
        Me.lbDate_int.Text = "Interview Date"
        '
        'lblDATE_INV_INT
        '
        Me.lblDATE_INV_INT.AutoSize = True
        Me.lblDATE_INV_INT.Location = New System.Drawing.Point(8, 13)
        Me.lblDATE_INV_INT.Name = "lblDATE_INV_INT"
        Me.lblDATE_INV_INT.Size = New System.Drawing.Size(107, 13)
        Me.lblDATE_INV_INT.TabIndex = 16
        Me.lblDATE_INV_INT.Tag = "PNLCAND"
        Me.lblDATE_INV_INT.Text = "Invited for Interview"
        '
        'dtpDATE_INV_INT
        '
        Me.dtpDATE_INV_INT.BackColor = System.Drawing.SystemColors.Window
        Me.dtpDATE_INV_INT.Location = New System.Drawing.Point(173, 9)
        Me.dtpDATE_INV_INT.Name = "dtpDATE_INV_INT"
        Me.dtpDATE_INV_INT.Size = New System.Drawing.Size(83, 21)
        Me.dtpDATE_INV_INT.TabIndex = 25
        Me.dtpDATE_INV_INT.Tag = "PNLCAND"
        Me.dtpDATE_INV_INT.Value = New Date(0)
        '
        'UltraExplorerBarContainerControl5
        '
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.RefereesGridButtons)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.gexReferees)
        Me.UltraExplorerBarContainerControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl5.Name = "UltraExplorerBarContainerControl5"
        Me.UltraExplorerBarContainerControl5.Size = New System.Drawing.Size(873, 185)
        Me.UltraExplorerBarContainerControl5.TabIndex = 4
        Me.UltraExplorerBarContainerControl5.Visible = False
        '
        'RefereesGridButtons
        '
        Me.RefereesGridButtons.BackColor = System.Drawing.Color.Transparent
        Me.RefereesGridButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.RefereesGridButtons.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefereesGridButtons.Location = New System.Drawing.Point(0, 0)
        Me.RefereesGridButtons.Name = "RefereesGridButtons"
        Me.RefereesGridButtons.Size = New System.Drawing.Size(873, 50)
        Me.RefereesGridButtons.TabIndex = 0
        '
        'gexReferees
        '
        Me.gexReferees.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexReferees.Location = New System.Drawing.Point(0, 57)
        Me.gexReferees.Name = "gexReferees"
        Me.gexReferees.Size = New System.Drawing.Size(870, 126)
        Me.gexReferees.TabIndex = 1
        '
        'UltraExplorerBarContainerControl7
        '
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.PrevEmpGridButtons)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.gexPrevEmp)
        Me.UltraExplorerBarContainerControl7.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl7.Name = "UltraExplorerBarContainerControl7"
        Me.UltraExplorerBarContainerControl7.Size = New System.Drawing.Size(873, 185)
        Me.UltraExplorerBarContainerControl7.TabIndex = 6
        Me.UltraExplorerBarContainerControl7.Visible = False
        '
        'PrevEmpGridButtons
        '
        Me.PrevEmpGridButtons.BackColor = System.Drawing.Color.Transparent
        Me.PrevEmpGridButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.PrevEmpGridButtons.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PrevEmpGridButtons.Location = New System.Drawing.Point(0, 0)
        Me.PrevEmpGridButtons.Name = "PrevEmpGridButtons"
        Me.PrevEmpGridButtons.Size = New System.Drawing.Size(873, 50)
        Me.PrevEmpGridButtons.TabIndex = 2
        '
        'gexPrevEmp
        '
        Me.gexPrevEmp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexPrevEmp.Location = New System.Drawing.Point(0, 56)
        Me.gexPrevEmp.Name = "gexPrevEmp"
        Me.gexPrevEmp.Size = New System.Drawing.Size(870, 126)
        Me.gexPrevEmp.TabIndex = 3
        '
        'UltraExplorerBarContainerControl8
        '
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.AttributesGridButtons)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.gexAttributes)
        Me.UltraExplorerBarContainerControl8.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl8.Name = "UltraExplorerBarContainerControl8"
        Me.UltraExplorerBarContainerControl8.Size = New System.Drawing.Size(873, 185)
        Me.UltraExplorerBarContainerControl8.TabIndex = 7
        Me.UltraExplorerBarContainerControl8.Visible = False
        '
        'AttributesGridButtons
        '
        Me.AttributesGridButtons.BackColor = System.Drawing.Color.Transparent
        Me.AttributesGridButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.AttributesGridButtons.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AttributesGridButtons.Location = New System.Drawing.Point(0, 0)
        Me.AttributesGridButtons.Name = "AttributesGridButtons"
        Me.AttributesGridButtons.Size = New System.Drawing.Size(873, 50)
        Me.AttributesGridButtons.TabIndex = 4
        '
        'gexAttributes
        '
        Me.gexAttributes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexAttributes.Location = New System.Drawing.Point(0, 57)
        Me.gexAttributes.Name = "gexAttributes"
        Me.gexAttributes.Size = New System.Drawing.Size(870, 126)
        Me.gexAttributes.TabIndex = 5
        '
        'UltraExplorerBarContainerControl6
        '
        Me.UltraExplorerBarContainerControl6.Controls.Add(Me.gexHistory)
        Me.UltraExplorerBarContainerControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl6.Name = "UltraExplorerBarContainerControl6"
        Me.UltraExplorerBarContainerControl6.Size = New System.Drawing.Size(873, 132)
        Me.UltraExplorerBarContainerControl6.TabIndex = 5
        Me.UltraExplorerBarContainerControl6.Visible = False
        '
        'gexHistory
        '
        Me.gexHistory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexHistory.Location = New System.Drawing.Point(0, 0)
        Me.gexHistory.Name = "gexHistory"
        Me.gexHistory.Size = New System.Drawing.Size(870, 126)
        Me.gexHistory.TabIndex = 0
        '
        'DrarovikLabel1
        '
        Me.DrarovikLabel1.AutoSize = True
        Me.DrarovikLabel1.Location = New System.Drawing.Point(0, 0)
        Me.DrarovikLabel1.Name = "DrarovikLabel1"
        Me.DrarovikLabel1.Size = New System.Drawing.Size(61, 13)
        Me.DrarovikLabel1.TabIndex = 1
        Me.DrarovikLabel1.Text = "DrarovikLabel1"
        '
        'frmCandidate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(939, 507)
        Me.Controls.Add(Me.DrarovikLabel1)
        Me.Name = "frmCandidate"
        Me.Text = "Candidate Record"
        Me.Controls.SetChildIndex(Me.DrarovikLabel1, 0)
        Me.Controls.SetChildIndex(Me.ControlGroups, 0)
        CType(Me.ControlGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ControlGroups.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl1.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl1.PerformLayout()
        Me.UltraExplorerBarContainerControl10.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl10.PerformLayout()
        Me.UltraExplorerBarContainerControl2.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl2.PerformLayout()
        Me.UltraExplorerBarContainerControl3.ResumeLayout(False)
        CType(Me.gexCredentials, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBarContainerControl4.ResumeLayout(False)
        CType(Me.gexInterviews, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBarContainerControl9.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl9.PerformLayout()
        Me.UltraExplorerBarContainerControl5.ResumeLayout(False)
        CType(Me.gexReferees, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBarContainerControl7.ResumeLayout(False)
        CType(Me.gexPrevEmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBarContainerControl8.ResumeLayout(False)
        CType(Me.gexAttributes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBarContainerControl6.ResumeLayout(False)
        CType(Me.gexHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
