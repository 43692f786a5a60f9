Partial Class frmWorkingPatterns
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWorkingPatterns))
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Me.UltraExplorerBarContainerControl1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.btnClearEnd = New System.Windows.Forms.PictureBox()
        Me.dtpEND_DATE2 = New System.Windows.Forms.DateTimePicker()
        Me.btnClearStart = New System.Windows.Forms.PictureBox()
        Me.dtpSTART_DATE2 = New System.Windows.Forms.DateTimePicker()
        Me.cbxSUN_WORK_DAY = New System.Windows.Forms.CheckBox()
        Me.cbxSAT_WORK_DAY = New System.Windows.Forms.CheckBox()
        Me.cbxFRI_WORK_DAY = New System.Windows.Forms.CheckBox()
        Me.cbxTHU_WORK_DAY = New System.Windows.Forms.CheckBox()
        Me.cbxWED_WORK_DAY = New System.Windows.Forms.CheckBox()
        Me.cbxTUE_WORK_DAY = New System.Windows.Forms.CheckBox()
        Me.cbxMON_WORK_DAY = New System.Windows.Forms.CheckBox()
        Me.chkFWP = New System.Windows.Forms.CheckBox()
        Me.ddlNWD_ID = New System.Windows.Forms.ComboBox()
        Me.optTypeEmployee = New System.Windows.Forms.RadioButton()
        Me.optTypeGeneric = New System.Windows.Forms.RadioButton()
        Me.UltraExplorerBarContainerControl3 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblWeekOf = New System.Windows.Forms.Label()
        Me.cmdWeekForwards = New System.Windows.Forms.Button()
        Me.cmdWeekBackwards = New System.Windows.Forms.Button()
        Me.UltraExplorerBarContainerControl2 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.calNWD = New System.Windows.Forms.MonthCalendar()
        Me.gexNWD = New Janus.Windows.GridEX.GridEX()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.ControlGroups = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.UltraExplorerBar1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblWORING_YN = New GarraRia.DrarovikLabel()
        Me.txtLENGTH = New GarraRia.DrarovikTextBox()
        Me.dtpEND_DATE = New GarraRia.DrarovikDate()
        Me.dtpSTART_DATE = New GarraRia.DrarovikDate()
        Me.lblEND_DATE = New GarraRia.DrarovikLabel()
        Me.lblLENGTH = New GarraRia.DrarovikLabel()
        Me.txtDESCRIPTION = New GarraRia.DrarovikTextBox()
        Me.txtCODE_ID = New GarraRia.DrarovikTextBox()
        Me.txtWP_EMP_ID = New GarraRia.DrarovikXref()
        Me.lblSTART_DATE = New GarraRia.DrarovikLabel()
        Me.lblNWD_ID = New GarraRia.DrarovikLabel()
        Me.lblDESCRIPTION = New GarraRia.DrarovikLabel()
        Me.txtSUN_EVE_DUR = New GarraRia.DrarovikTextBox()
        Me.txtSUN_EVE_ET = New GarraRia.DrarovikTextBox()
        Me.txtSUN_EVE_ST = New GarraRia.DrarovikTextBox()
        Me.txtSUN_MORN_DUR = New GarraRia.DrarovikTextBox()
        Me.txtSUN_MORN_ET = New GarraRia.DrarovikTextBox()
        Me.txtSUN_MORN_ST = New GarraRia.DrarovikTextBox()
        Me.txtSAT_EVE_DUR = New GarraRia.DrarovikTextBox()
        Me.txtSAT_EVE_ET = New GarraRia.DrarovikTextBox()
        Me.txtSAT_EVE_ST = New GarraRia.DrarovikTextBox()
        Me.txtSAT_MORN_DUR = New GarraRia.DrarovikTextBox()
        Me.txtSAT_MORN_ET = New GarraRia.DrarovikTextBox()
        Me.txtSAT_MORN_ST = New GarraRia.DrarovikTextBox()
        Me.txtFRI_EVE_DUR = New GarraRia.DrarovikTextBox()
        Me.txtFRI_EVE_ET = New GarraRia.DrarovikTextBox()
        Me.txtFRI_EVE_ST = New GarraRia.DrarovikTextBox()
        Me.txtFRI_MORN_DUR = New GarraRia.DrarovikTextBox()
        Me.txtFRI_MORN_ET = New GarraRia.DrarovikTextBox()
        Me.txtFRI_MORN_ST = New GarraRia.DrarovikTextBox()
        Me.txtTHU_EVE_DUR = New GarraRia.DrarovikTextBox()
        Me.txtTHU_EVE_ET = New GarraRia.DrarovikTextBox()
        Me.txtTHU_EVE_ST = New GarraRia.DrarovikTextBox()
        Me.txtTHU_MORN_DUR = New GarraRia.DrarovikTextBox()
        Me.txtTHU_MORN_ET = New GarraRia.DrarovikTextBox()
        Me.txtTHU_MORN_ST = New GarraRia.DrarovikTextBox()
        Me.txtWED_EVE_DUR = New GarraRia.DrarovikTextBox()
        Me.txtWED_EVE_ET = New GarraRia.DrarovikTextBox()
        Me.txtWED_EVE_ST = New GarraRia.DrarovikTextBox()
        Me.txtWED_MORN_DUR = New GarraRia.DrarovikTextBox()
        Me.txtWED_MORN_ET = New GarraRia.DrarovikTextBox()
        Me.txtWED_MORN_ST = New GarraRia.DrarovikTextBox()
        Me.txtTUE_EVE_DUR = New GarraRia.DrarovikTextBox()
        Me.txtTUE_EVE_ET = New GarraRia.DrarovikTextBox()
        Me.txtTUE_EVE_ST = New GarraRia.DrarovikTextBox()
        Me.txtTUE_MORN_DUR = New GarraRia.DrarovikTextBox()
        Me.txtTUE_MORN_ET = New GarraRia.DrarovikTextBox()
        Me.txtTUE_MORN_ST = New GarraRia.DrarovikTextBox()
        Me.txtMON_EVE_DUR = New GarraRia.DrarovikTextBox()
        Me.txtMON_EVE_ET = New GarraRia.DrarovikTextBox()
        Me.txtMON_EVE_ST = New GarraRia.DrarovikTextBox()
        Me.txtMON_MORN_DUR = New GarraRia.DrarovikTextBox()
        Me.txtMON_MORN_ET = New GarraRia.DrarovikTextBox()
        Me.txtMON_MORN_ST = New GarraRia.DrarovikTextBox()
        Me.UltraExplorerBarContainerControl1.SuspendLayout()
        CType(Me.btnClearEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClearStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBarContainerControl3.SuspendLayout()
        Me.UltraExplorerBarContainerControl2.SuspendLayout()
        CType(Me.gexNWD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ControlGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBar1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraExplorerBarContainerControl1
        '
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.btnClearEnd)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.dtpEND_DATE2)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.btnClearStart)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.dtpSTART_DATE2)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.cbxSUN_WORK_DAY)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.cbxSAT_WORK_DAY)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.cbxFRI_WORK_DAY)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.cbxTHU_WORK_DAY)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.cbxWED_WORK_DAY)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.cbxTUE_WORK_DAY)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.cbxMON_WORK_DAY)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblWORING_YN)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtLENGTH)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.dtpEND_DATE)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.dtpSTART_DATE)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.chkFWP)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblEND_DATE)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblLENGTH)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.ddlNWD_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtDESCRIPTION)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtCODE_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtWP_EMP_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.optTypeEmployee)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.optTypeGeneric)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblSTART_DATE)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblNWD_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblDESCRIPTION)
        Me.UltraExplorerBarContainerControl1.Location = New System.Drawing.Point(28, 47)
        Me.UltraExplorerBarContainerControl1.Name = "UltraExplorerBarContainerControl1"
        Me.UltraExplorerBarContainerControl1.Size = New System.Drawing.Size(700, 209)
        Me.UltraExplorerBarContainerControl1.TabIndex = 0
        '
        'btnClearEnd
        '
        Me.btnClearEnd.BackColor = System.Drawing.Color.Transparent
        Me.btnClearEnd.Image = CType(resources.GetObject("btnClearEnd.Image"), System.Drawing.Image)
        Me.btnClearEnd.Location = New System.Drawing.Point(246, 43)
        Me.btnClearEnd.Name = "btnClearEnd"
        Me.btnClearEnd.Size = New System.Drawing.Size(21, 22)
        Me.btnClearEnd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btnClearEnd.TabIndex = 31
        Me.btnClearEnd.TabStop = False
        Me.btnClearEnd.Visible = False
        '
        'dtpEND_DATE2
        '
        Me.dtpEND_DATE2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEND_DATE2.Location = New System.Drawing.Point(138, 43)
        Me.dtpEND_DATE2.Name = "dtpEND_DATE2"
        Me.dtpEND_DATE2.Size = New System.Drawing.Size(102, 21)
        Me.dtpEND_DATE2.TabIndex = 30
        Me.dtpEND_DATE2.Visible = False
        '
        'btnClearStart
        '
        Me.btnClearStart.BackColor = System.Drawing.Color.Transparent
        Me.btnClearStart.Image = CType(resources.GetObject("btnClearStart.Image"), System.Drawing.Image)
        Me.btnClearStart.Location = New System.Drawing.Point(246, 14)
        Me.btnClearStart.Name = "btnClearStart"
        Me.btnClearStart.Size = New System.Drawing.Size(21, 22)
        Me.btnClearStart.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btnClearStart.TabIndex = 29
        Me.btnClearStart.TabStop = False
        Me.btnClearStart.Visible = False
        '
        'dtpSTART_DATE2
        '
        Me.dtpSTART_DATE2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpSTART_DATE2.Location = New System.Drawing.Point(138, 14)
        Me.dtpSTART_DATE2.Name = "dtpSTART_DATE2"
        Me.dtpSTART_DATE2.Size = New System.Drawing.Size(102, 21)
        Me.dtpSTART_DATE2.TabIndex = 28
        Me.dtpSTART_DATE2.Visible = False
        '
        'cbxSUN_WORK_DAY
        '
        Me.cbxSUN_WORK_DAY.AutoSize = True
        Me.cbxSUN_WORK_DAY.BackColor = System.Drawing.Color.Transparent
        Me.cbxSUN_WORK_DAY.Location = New System.Drawing.Point(571, 181)
        Me.cbxSUN_WORK_DAY.Name = "cbxSUN_WORK_DAY"
        Me.cbxSUN_WORK_DAY.Size = New System.Drawing.Size(62, 17)
        Me.cbxSUN_WORK_DAY.TabIndex = 27
        Me.cbxSUN_WORK_DAY.Text = "Sunday"
        Me.cbxSUN_WORK_DAY.UseVisualStyleBackColor = False
        '
        'cbxSAT_WORK_DAY
        '
        Me.cbxSAT_WORK_DAY.AutoSize = True
        Me.cbxSAT_WORK_DAY.BackColor = System.Drawing.Color.Transparent
        Me.cbxSAT_WORK_DAY.Location = New System.Drawing.Point(571, 158)
        Me.cbxSAT_WORK_DAY.Name = "cbxSAT_WORK_DAY"
        Me.cbxSAT_WORK_DAY.Size = New System.Drawing.Size(70, 17)
        Me.cbxSAT_WORK_DAY.TabIndex = 26
        Me.cbxSAT_WORK_DAY.Text = "Saturday"
        Me.cbxSAT_WORK_DAY.UseVisualStyleBackColor = False
        '
        'cbxFRI_WORK_DAY
        '
        Me.cbxFRI_WORK_DAY.AutoSize = True
        Me.cbxFRI_WORK_DAY.BackColor = System.Drawing.Color.Transparent
        Me.cbxFRI_WORK_DAY.Location = New System.Drawing.Point(571, 135)
        Me.cbxFRI_WORK_DAY.Name = "cbxFRI_WORK_DAY"
        Me.cbxFRI_WORK_DAY.Size = New System.Drawing.Size(56, 17)
        Me.cbxFRI_WORK_DAY.TabIndex = 25
        Me.cbxFRI_WORK_DAY.Text = "Friday"
        Me.cbxFRI_WORK_DAY.UseVisualStyleBackColor = False
        '
        'cbxTHU_WORK_DAY
        '
        Me.cbxTHU_WORK_DAY.AutoSize = True
        Me.cbxTHU_WORK_DAY.BackColor = System.Drawing.Color.Transparent
        Me.cbxTHU_WORK_DAY.Location = New System.Drawing.Point(571, 112)
        Me.cbxTHU_WORK_DAY.Name = "cbxTHU_WORK_DAY"
        Me.cbxTHU_WORK_DAY.Size = New System.Drawing.Size(71, 17)
        Me.cbxTHU_WORK_DAY.TabIndex = 24
        Me.cbxTHU_WORK_DAY.Text = "Thursday"
        Me.cbxTHU_WORK_DAY.UseVisualStyleBackColor = False
        '
        'cbxWED_WORK_DAY
        '
        Me.cbxWED_WORK_DAY.AutoSize = True
        Me.cbxWED_WORK_DAY.BackColor = System.Drawing.Color.Transparent
        Me.cbxWED_WORK_DAY.Location = New System.Drawing.Point(571, 89)
        Me.cbxWED_WORK_DAY.Name = "cbxWED_WORK_DAY"
        Me.cbxWED_WORK_DAY.Size = New System.Drawing.Size(83, 17)
        Me.cbxWED_WORK_DAY.TabIndex = 23
        Me.cbxWED_WORK_DAY.Text = "Wednesday"
        Me.cbxWED_WORK_DAY.UseVisualStyleBackColor = False
        '
        'cbxTUE_WORK_DAY
        '
        Me.cbxTUE_WORK_DAY.AutoSize = True
        Me.cbxTUE_WORK_DAY.BackColor = System.Drawing.Color.Transparent
        Me.cbxTUE_WORK_DAY.Location = New System.Drawing.Point(571, 66)
        Me.cbxTUE_WORK_DAY.Name = "cbxTUE_WORK_DAY"
        Me.cbxTUE_WORK_DAY.Size = New System.Drawing.Size(67, 17)
        Me.cbxTUE_WORK_DAY.TabIndex = 22
        Me.cbxTUE_WORK_DAY.Text = "Tuesday"
        Me.cbxTUE_WORK_DAY.UseVisualStyleBackColor = False
        '
        'cbxMON_WORK_DAY
        '
        Me.cbxMON_WORK_DAY.AutoSize = True
        Me.cbxMON_WORK_DAY.BackColor = System.Drawing.Color.Transparent
        Me.cbxMON_WORK_DAY.Location = New System.Drawing.Point(571, 43)
        Me.cbxMON_WORK_DAY.Name = "cbxMON_WORK_DAY"
        Me.cbxMON_WORK_DAY.Size = New System.Drawing.Size(64, 17)
        Me.cbxMON_WORK_DAY.TabIndex = 21
        Me.cbxMON_WORK_DAY.Text = "Monday"
        Me.cbxMON_WORK_DAY.UseVisualStyleBackColor = False
        '
        'chkFWP
        '
        Me.chkFWP.AutoSize = True
        Me.chkFWP.BackColor = System.Drawing.Color.Transparent
        Me.chkFWP.Location = New System.Drawing.Point(400, 13)
        Me.chkFWP.Name = "chkFWP"
        Me.chkFWP.Size = New System.Drawing.Size(143, 17)
        Me.chkFWP.TabIndex = 16
        Me.chkFWP.Text = "Flexible Working Pattern"
        Me.chkFWP.UseVisualStyleBackColor = False
        '
        'ddlNWD_ID
        '
        Me.ddlNWD_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlNWD_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlNWD_ID.FormattingEnabled = True
        Me.ddlNWD_ID.Location = New System.Drawing.Point(3, 185)
        Me.ddlNWD_ID.Name = "ddlNWD_ID"
        Me.ddlNWD_ID.Size = New System.Drawing.Size(234, 21)
        Me.ddlNWD_ID.TabIndex = 13
        Me.ddlNWD_ID.Tag = "PNLCAT"
        '
        'optTypeEmployee
        '
        Me.optTypeEmployee.AutoSize = True
        Me.optTypeEmployee.BackColor = System.Drawing.Color.Transparent
        Me.optTypeEmployee.Location = New System.Drawing.Point(3, 64)
        Me.optTypeEmployee.Name = "optTypeEmployee"
        Me.optTypeEmployee.Size = New System.Drawing.Size(71, 17)
        Me.optTypeEmployee.TabIndex = 5
        Me.optTypeEmployee.TabStop = True
        Me.optTypeEmployee.Text = "Employee"
        Me.optTypeEmployee.UseVisualStyleBackColor = False
        '
        'optTypeGeneric
        '
        Me.optTypeGeneric.AutoSize = True
        Me.optTypeGeneric.BackColor = System.Drawing.Color.Transparent
        Me.optTypeGeneric.Location = New System.Drawing.Point(3, 12)
        Me.optTypeGeneric.Name = "optTypeGeneric"
        Me.optTypeGeneric.Size = New System.Drawing.Size(61, 17)
        Me.optTypeGeneric.TabIndex = 4
        Me.optTypeGeneric.TabStop = True
        Me.optTypeGeneric.Text = "Generic"
        Me.optTypeGeneric.UseVisualStyleBackColor = False
        '
        'UltraExplorerBarContainerControl3
        '
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label14)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label13)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label12)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label11)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label10)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label9)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtSUN_EVE_DUR)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtSUN_EVE_ET)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtSUN_EVE_ST)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label8)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtSUN_MORN_DUR)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtSUN_MORN_ET)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtSUN_MORN_ST)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtSAT_EVE_DUR)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtSAT_EVE_ET)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtSAT_EVE_ST)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label7)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtSAT_MORN_DUR)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtSAT_MORN_ET)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtSAT_MORN_ST)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtFRI_EVE_DUR)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtFRI_EVE_ET)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtFRI_EVE_ST)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label6)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtFRI_MORN_DUR)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtFRI_MORN_ET)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtFRI_MORN_ST)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtTHU_EVE_DUR)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtTHU_EVE_ET)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtTHU_EVE_ST)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label5)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtTHU_MORN_DUR)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtTHU_MORN_ET)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtTHU_MORN_ST)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtWED_EVE_DUR)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtWED_EVE_ET)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtWED_EVE_ST)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label4)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtWED_MORN_DUR)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtWED_MORN_ET)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtWED_MORN_ST)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtTUE_EVE_DUR)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtTUE_EVE_ET)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtTUE_EVE_ST)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label3)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtTUE_MORN_DUR)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtTUE_MORN_ET)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtTUE_MORN_ST)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtMON_EVE_DUR)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtMON_EVE_ET)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtMON_EVE_ST)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label2)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtMON_MORN_DUR)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtMON_MORN_ET)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtMON_MORN_ST)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblWeekOf)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.cmdWeekForwards)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.cmdWeekBackwards)
        Me.UltraExplorerBarContainerControl3.Location = New System.Drawing.Point(28, 313)
        Me.UltraExplorerBarContainerControl3.Name = "UltraExplorerBarContainerControl3"
        Me.UltraExplorerBarContainerControl3.Size = New System.Drawing.Size(700, 247)
        Me.UltraExplorerBarContainerControl3.TabIndex = 2
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(505, 38)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 13)
        Me.Label14.TabIndex = 58
        Me.Label14.Text = "Duration"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(449, 38)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(50, 13)
        Me.Label13.TabIndex = 57
        Me.Label13.Text = "End Time"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(393, 38)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 13)
        Me.Label12.TabIndex = 56
        Me.Label12.Text = "Start Time"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(296, 38)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 13)
        Me.Label11.TabIndex = 55
        Me.Label11.Text = "Duration"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(240, 38)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(50, 13)
        Me.Label10.TabIndex = 54
        Me.Label10.Text = "End Time"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(184, 38)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 13)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "Start Time"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(82, 219)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 13)
        Me.Label8.TabIndex = 49
        Me.Label8.Text = "Sunday"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(82, 192)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "Saturday"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(82, 165)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 13)
        Me.Label6.TabIndex = 35
        Me.Label6.Text = "Friday"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(82, 138)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Thursday"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(82, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Wednesday"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(82, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Tuesday"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(82, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Monday"
        '
        'lblWeekOf
        '
        Me.lblWeekOf.AutoSize = True
        Me.lblWeekOf.BackColor = System.Drawing.Color.Transparent
        Me.lblWeekOf.Location = New System.Drawing.Point(337, 9)
        Me.lblWeekOf.Name = "lblWeekOf"
        Me.lblWeekOf.Size = New System.Drawing.Size(65, 13)
        Me.lblWeekOf.TabIndex = 2
        Me.lblWeekOf.Text = "Week 0 of 0"
        '
        'cmdWeekForwards
        '
        Me.cmdWeekForwards.Location = New System.Drawing.Point(418, 4)
        Me.cmdWeekForwards.Name = "cmdWeekForwards"
        Me.cmdWeekForwards.Size = New System.Drawing.Size(26, 22)
        Me.cmdWeekForwards.TabIndex = 1
        Me.cmdWeekForwards.Text = ">"
        Me.cmdWeekForwards.UseVisualStyleBackColor = True
        '
        'cmdWeekBackwards
        '
        Me.cmdWeekBackwards.Location = New System.Drawing.Point(295, 5)
        Me.cmdWeekBackwards.Name = "cmdWeekBackwards"
        Me.cmdWeekBackwards.Size = New System.Drawing.Size(26, 22)
        Me.cmdWeekBackwards.TabIndex = 0
        Me.cmdWeekBackwards.Text = "<"
        Me.cmdWeekBackwards.UseVisualStyleBackColor = True
        '
        'UltraExplorerBarContainerControl2
        '
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.calNWD)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.gexNWD)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.cmdDelete)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.cmdAdd)
        Me.UltraExplorerBarContainerControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl2.Name = "UltraExplorerBarContainerControl2"
        Me.UltraExplorerBarContainerControl2.Size = New System.Drawing.Size(683, 162)
        Me.UltraExplorerBarContainerControl2.TabIndex = 1
        Me.UltraExplorerBarContainerControl2.Visible = False
        '
        'calNWD
        '
        Me.calNWD.Location = New System.Drawing.Point(90, 0)
        Me.calNWD.MaxSelectionCount = 1
        Me.calNWD.Name = "calNWD"
        Me.calNWD.TabIndex = 29
        '
        'gexNWD
        '
        Me.gexNWD.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.FlatBorderless
        Me.gexNWD.Location = New System.Drawing.Point(417, 0)
        Me.gexNWD.Name = "gexNWD"
        Me.gexNWD.Size = New System.Drawing.Size(141, 162)
        Me.gexNWD.TabIndex = 7
        Me.gexNWD.TabStop = False
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(329, 85)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(82, 23)
        Me.cmdDelete.TabIndex = 6
        Me.cmdDelete.Text = "< Remove"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(329, 44)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(82, 23)
        Me.cmdAdd.TabIndex = 5
        Me.cmdAdd.Text = "Add >"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'ControlGroups
        '
        Me.ControlGroups.Location = New System.Drawing.Point(0, 0)
        Me.ControlGroups.Name = "ControlGroups"
        Me.ControlGroups.Size = New System.Drawing.Size(175, 230)
        Me.ControlGroups.TabIndex = 0
        '
        'UltraExplorerBar1
        '
        Me.UltraExplorerBar1.AnimationEnabled = False
        Me.UltraExplorerBar1.Controls.Add(Me.UltraExplorerBarContainerControl1)
        Me.UltraExplorerBar1.Controls.Add(Me.UltraExplorerBarContainerControl2)
        Me.UltraExplorerBar1.Controls.Add(Me.UltraExplorerBarContainerControl3)
        Me.UltraExplorerBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        UltraExplorerBarGroup1.Container = Me.UltraExplorerBarContainerControl1
        UltraExplorerBarGroup1.Settings.ContainerHeight = 209
        UltraExplorerBarGroup1.Text = "Details"
        UltraExplorerBarGroup2.Container = Me.UltraExplorerBarContainerControl3
        UltraExplorerBarGroup2.Settings.ContainerHeight = 247
        UltraExplorerBarGroup2.Text = "Pattern"
        UltraExplorerBarGroup3.Container = Me.UltraExplorerBarContainerControl2
        UltraExplorerBarGroup3.Expanded = False
        UltraExplorerBarGroup3.Settings.ContainerHeight = 162
        UltraExplorerBarGroup3.Text = "Non-Working Days"
        Me.UltraExplorerBar1.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1, UltraExplorerBarGroup2, UltraExplorerBarGroup3})
        Me.UltraExplorerBar1.GroupSettings.ShowExpansionIndicator = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraExplorerBar1.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.ControlContainer
        Me.UltraExplorerBar1.Location = New System.Drawing.Point(0, 37)
        Me.UltraExplorerBar1.Name = "UltraExplorerBar1"
        Me.UltraExplorerBar1.Size = New System.Drawing.Size(749, 696)
        Me.UltraExplorerBar1.StyleSetName = "ControlGroups"
        Me.UltraExplorerBar1.TabIndex = 3
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(107, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(70, 25)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(31, 6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(70, 25)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "&Save"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblWORING_YN
        '
        Me.lblWORING_YN.AutoSize = True
        Me.lblWORING_YN.BackColor = System.Drawing.Color.Transparent
        Me.lblWORING_YN.Location = New System.Drawing.Point(565, 14)
        Me.lblWORING_YN.Name = "lblWORING_YN"
        Me.lblWORING_YN.Size = New System.Drawing.Size(73, 13)
        Me.lblWORING_YN.TabIndex = 20
        Me.lblWORING_YN.Text = "Working Days"
        '
        'txtLENGTH
        '
        Me.txtLENGTH.Decimals = 0
        Me.txtLENGTH.Location = New System.Drawing.Point(442, 142)
        Me.txtLENGTH.Name = "txtLENGTH"
        Me.txtLENGTH.Negatives = False
        Me.txtLENGTH.Size = New System.Drawing.Size(41, 21)
        Me.txtLENGTH.TabIndex = 18
        Me.txtLENGTH.Text = "1"
        Me.txtLENGTH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLENGTH.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.Numeric
        Me.txtLENGTH.UpperCase = False
        '
        'dtpEND_DATE
        '
        Me.dtpEND_DATE.Location = New System.Drawing.Point(400, 106)
        Me.dtpEND_DATE.Name = "dtpEND_DATE"
        Me.dtpEND_DATE.Size = New System.Drawing.Size(83, 21)
        Me.dtpEND_DATE.TabIndex = 3
        Me.dtpEND_DATE.Value = New Date(0L)
        '
        'dtpSTART_DATE
        '
        Me.dtpSTART_DATE.Location = New System.Drawing.Point(400, 58)
        Me.dtpSTART_DATE.Name = "dtpSTART_DATE"
        Me.dtpSTART_DATE.Size = New System.Drawing.Size(83, 21)
        Me.dtpSTART_DATE.TabIndex = 17
        Me.dtpSTART_DATE.Value = New Date(0L)
        '
        'lblEND_DATE
        '
        Me.lblEND_DATE.AutoSize = True
        Me.lblEND_DATE.BackColor = System.Drawing.Color.Transparent
        Me.lblEND_DATE.Location = New System.Drawing.Point(397, 91)
        Me.lblEND_DATE.Name = "lblEND_DATE"
        Me.lblEND_DATE.Size = New System.Drawing.Size(51, 13)
        Me.lblEND_DATE.TabIndex = 15
        Me.lblEND_DATE.Tag = "PNLCAT"
        Me.lblEND_DATE.Text = "End Date"
        '
        'lblLENGTH
        '
        Me.lblLENGTH.AutoSize = True
        Me.lblLENGTH.BackColor = System.Drawing.Color.Transparent
        Me.lblLENGTH.Location = New System.Drawing.Point(397, 145)
        Me.lblLENGTH.Name = "lblLENGTH"
        Me.lblLENGTH.Size = New System.Drawing.Size(39, 13)
        Me.lblLENGTH.TabIndex = 14
        Me.lblLENGTH.Tag = "PNLCAT"
        Me.lblLENGTH.Text = "Weeks"
        '
        'txtDESCRIPTION
        '
        Me.txtDESCRIPTION.Decimals = 0
        Me.txtDESCRIPTION.Location = New System.Drawing.Point(3, 135)
        Me.txtDESCRIPTION.Name = "txtDESCRIPTION"
        Me.txtDESCRIPTION.Negatives = True
        Me.txtDESCRIPTION.Size = New System.Drawing.Size(364, 21)
        Me.txtDESCRIPTION.TabIndex = 8
        Me.txtDESCRIPTION.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.Alpha
        Me.txtDESCRIPTION.UpperCase = False
        '
        'txtCODE_ID
        '
        Me.txtCODE_ID.Decimals = 0
        Me.txtCODE_ID.Location = New System.Drawing.Point(3, 35)
        Me.txtCODE_ID.MaxLength = 5
        Me.txtCODE_ID.Name = "txtCODE_ID"
        Me.txtCODE_ID.Negatives = True
        Me.txtCODE_ID.Size = New System.Drawing.Size(71, 21)
        Me.txtCODE_ID.TabIndex = 7
        Me.txtCODE_ID.Tag = "PNLCAT"
        Me.txtCODE_ID.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.Alpha
        Me.txtCODE_ID.UpperCase = True
        '
        'txtWP_EMP_ID
        '
        Me.txtWP_EMP_ID.AutoSize = True
        Me.txtWP_EMP_ID.Entity = ""
        Me.txtWP_EMP_ID.Field = "EMP_ID"
        Me.txtWP_EMP_ID.IgnoreLeavers = False
        Me.txtWP_EMP_ID.Location = New System.Drawing.Point(3, 87)
        Me.txtWP_EMP_ID.Mandatory = Nothing
        Me.txtWP_EMP_ID.Mode = Nothing
        Me.txtWP_EMP_ID.Name = "txtWP_EMP_ID"
        Me.txtWP_EMP_ID.Size = New System.Drawing.Size(364, 29)
        Me.txtWP_EMP_ID.TabIndex = 6
        Me.txtWP_EMP_ID.Where = Nothing
        Me.txtWP_EMP_ID.XRef = "PNLEMPMST"
        Me.txtWP_EMP_ID.XRefString = Nothing
        '
        'lblSTART_DATE
        '
        Me.lblSTART_DATE.AutoSize = True
        Me.lblSTART_DATE.BackColor = System.Drawing.Color.Transparent
        Me.lblSTART_DATE.Location = New System.Drawing.Point(397, 42)
        Me.lblSTART_DATE.Name = "lblSTART_DATE"
        Me.lblSTART_DATE.Size = New System.Drawing.Size(57, 13)
        Me.lblSTART_DATE.TabIndex = 3
        Me.lblSTART_DATE.Tag = "PNLCAT"
        Me.lblSTART_DATE.Text = "Start Date"
        '
        'lblNWD_ID
        '
        Me.lblNWD_ID.AutoSize = True
        Me.lblNWD_ID.BackColor = System.Drawing.Color.Transparent
        Me.lblNWD_ID.Location = New System.Drawing.Point(0, 169)
        Me.lblNWD_ID.Name = "lblNWD_ID"
        Me.lblNWD_ID.Size = New System.Drawing.Size(127, 13)
        Me.lblNWD_ID.TabIndex = 1
        Me.lblNWD_ID.Tag = "PNLCAT"
        Me.lblNWD_ID.Text = "Check Non Working Days"
        '
        'lblDESCRIPTION
        '
        Me.lblDESCRIPTION.AutoSize = True
        Me.lblDESCRIPTION.BackColor = System.Drawing.Color.Transparent
        Me.lblDESCRIPTION.Location = New System.Drawing.Point(3, 119)
        Me.lblDESCRIPTION.Name = "lblDESCRIPTION"
        Me.lblDESCRIPTION.Size = New System.Drawing.Size(60, 13)
        Me.lblDESCRIPTION.TabIndex = 0
        Me.lblDESCRIPTION.Tag = "PNLCAT"
        Me.lblDESCRIPTION.Text = "Description"
        '
        'txtSUN_EVE_DUR
        '
        Me.txtSUN_EVE_DUR.Decimals = 0
        Me.txtSUN_EVE_DUR.Location = New System.Drawing.Point(508, 216)
        Me.txtSUN_EVE_DUR.Name = "txtSUN_EVE_DUR"
        Me.txtSUN_EVE_DUR.Negatives = True
        Me.txtSUN_EVE_DUR.Size = New System.Drawing.Size(50, 21)
        Me.txtSUN_EVE_DUR.TabIndex = 52
        Me.txtSUN_EVE_DUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSUN_EVE_DUR.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtSUN_EVE_DUR.UpperCase = False
        '
        'txtSUN_EVE_ET
        '
        Me.txtSUN_EVE_ET.Decimals = 0
        Me.txtSUN_EVE_ET.Location = New System.Drawing.Point(452, 216)
        Me.txtSUN_EVE_ET.Name = "txtSUN_EVE_ET"
        Me.txtSUN_EVE_ET.Negatives = True
        Me.txtSUN_EVE_ET.Size = New System.Drawing.Size(50, 21)
        Me.txtSUN_EVE_ET.TabIndex = 51
        Me.txtSUN_EVE_ET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSUN_EVE_ET.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtSUN_EVE_ET.UpperCase = False
        '
        'txtSUN_EVE_ST
        '
        Me.txtSUN_EVE_ST.Decimals = 0
        Me.txtSUN_EVE_ST.Location = New System.Drawing.Point(396, 216)
        Me.txtSUN_EVE_ST.Name = "txtSUN_EVE_ST"
        Me.txtSUN_EVE_ST.Negatives = True
        Me.txtSUN_EVE_ST.Size = New System.Drawing.Size(50, 21)
        Me.txtSUN_EVE_ST.TabIndex = 50
        Me.txtSUN_EVE_ST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSUN_EVE_ST.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtSUN_EVE_ST.UpperCase = False
        '
        'txtSUN_MORN_DUR
        '
        Me.txtSUN_MORN_DUR.Decimals = 0
        Me.txtSUN_MORN_DUR.Location = New System.Drawing.Point(299, 216)
        Me.txtSUN_MORN_DUR.Name = "txtSUN_MORN_DUR"
        Me.txtSUN_MORN_DUR.Negatives = True
        Me.txtSUN_MORN_DUR.Size = New System.Drawing.Size(50, 21)
        Me.txtSUN_MORN_DUR.TabIndex = 48
        Me.txtSUN_MORN_DUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSUN_MORN_DUR.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtSUN_MORN_DUR.UpperCase = False
        '
        'txtSUN_MORN_ET
        '
        Me.txtSUN_MORN_ET.Decimals = 0
        Me.txtSUN_MORN_ET.Location = New System.Drawing.Point(243, 216)
        Me.txtSUN_MORN_ET.Name = "txtSUN_MORN_ET"
        Me.txtSUN_MORN_ET.Negatives = True
        Me.txtSUN_MORN_ET.Size = New System.Drawing.Size(50, 21)
        Me.txtSUN_MORN_ET.TabIndex = 47
        Me.txtSUN_MORN_ET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSUN_MORN_ET.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtSUN_MORN_ET.UpperCase = False
        '
        'txtSUN_MORN_ST
        '
        Me.txtSUN_MORN_ST.Decimals = 0
        Me.txtSUN_MORN_ST.Location = New System.Drawing.Point(187, 216)
        Me.txtSUN_MORN_ST.Name = "txtSUN_MORN_ST"
        Me.txtSUN_MORN_ST.Negatives = True
        Me.txtSUN_MORN_ST.Size = New System.Drawing.Size(50, 21)
        Me.txtSUN_MORN_ST.TabIndex = 46
        Me.txtSUN_MORN_ST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSUN_MORN_ST.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtSUN_MORN_ST.UpperCase = False
        '
        'txtSAT_EVE_DUR
        '
        Me.txtSAT_EVE_DUR.Decimals = 0
        Me.txtSAT_EVE_DUR.Location = New System.Drawing.Point(508, 189)
        Me.txtSAT_EVE_DUR.Name = "txtSAT_EVE_DUR"
        Me.txtSAT_EVE_DUR.Negatives = True
        Me.txtSAT_EVE_DUR.Size = New System.Drawing.Size(50, 21)
        Me.txtSAT_EVE_DUR.TabIndex = 45
        Me.txtSAT_EVE_DUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSAT_EVE_DUR.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtSAT_EVE_DUR.UpperCase = False
        '
        'txtSAT_EVE_ET
        '
        Me.txtSAT_EVE_ET.Decimals = 0
        Me.txtSAT_EVE_ET.Location = New System.Drawing.Point(452, 189)
        Me.txtSAT_EVE_ET.Name = "txtSAT_EVE_ET"
        Me.txtSAT_EVE_ET.Negatives = True
        Me.txtSAT_EVE_ET.Size = New System.Drawing.Size(50, 21)
        Me.txtSAT_EVE_ET.TabIndex = 44
        Me.txtSAT_EVE_ET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSAT_EVE_ET.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtSAT_EVE_ET.UpperCase = False
        '
        'txtSAT_EVE_ST
        '
        Me.txtSAT_EVE_ST.Decimals = 0
        Me.txtSAT_EVE_ST.Location = New System.Drawing.Point(396, 189)
        Me.txtSAT_EVE_ST.Name = "txtSAT_EVE_ST"
        Me.txtSAT_EVE_ST.Negatives = True
        Me.txtSAT_EVE_ST.Size = New System.Drawing.Size(50, 21)
        Me.txtSAT_EVE_ST.TabIndex = 43
        Me.txtSAT_EVE_ST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSAT_EVE_ST.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtSAT_EVE_ST.UpperCase = False
        '
        'txtSAT_MORN_DUR
        '
        Me.txtSAT_MORN_DUR.Decimals = 0
        Me.txtSAT_MORN_DUR.Location = New System.Drawing.Point(299, 189)
        Me.txtSAT_MORN_DUR.Name = "txtSAT_MORN_DUR"
        Me.txtSAT_MORN_DUR.Negatives = True
        Me.txtSAT_MORN_DUR.Size = New System.Drawing.Size(50, 21)
        Me.txtSAT_MORN_DUR.TabIndex = 41
        Me.txtSAT_MORN_DUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSAT_MORN_DUR.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtSAT_MORN_DUR.UpperCase = False
        '
        'txtSAT_MORN_ET
        '
        Me.txtSAT_MORN_ET.Decimals = 0
        Me.txtSAT_MORN_ET.Location = New System.Drawing.Point(243, 189)
        Me.txtSAT_MORN_ET.Name = "txtSAT_MORN_ET"
        Me.txtSAT_MORN_ET.Negatives = True
        Me.txtSAT_MORN_ET.Size = New System.Drawing.Size(50, 21)
        Me.txtSAT_MORN_ET.TabIndex = 40
        Me.txtSAT_MORN_ET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSAT_MORN_ET.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtSAT_MORN_ET.UpperCase = False
        '
        'txtSAT_MORN_ST
        '
        Me.txtSAT_MORN_ST.Decimals = 0
        Me.txtSAT_MORN_ST.Location = New System.Drawing.Point(187, 189)
        Me.txtSAT_MORN_ST.Name = "txtSAT_MORN_ST"
        Me.txtSAT_MORN_ST.Negatives = True
        Me.txtSAT_MORN_ST.Size = New System.Drawing.Size(50, 21)
        Me.txtSAT_MORN_ST.TabIndex = 39
        Me.txtSAT_MORN_ST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSAT_MORN_ST.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtSAT_MORN_ST.UpperCase = False
        '
        'txtFRI_EVE_DUR
        '
        Me.txtFRI_EVE_DUR.Decimals = 0
        Me.txtFRI_EVE_DUR.Location = New System.Drawing.Point(508, 162)
        Me.txtFRI_EVE_DUR.Name = "txtFRI_EVE_DUR"
        Me.txtFRI_EVE_DUR.Negatives = True
        Me.txtFRI_EVE_DUR.Size = New System.Drawing.Size(50, 21)
        Me.txtFRI_EVE_DUR.TabIndex = 38
        Me.txtFRI_EVE_DUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtFRI_EVE_DUR.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtFRI_EVE_DUR.UpperCase = False
        '
        'txtFRI_EVE_ET
        '
        Me.txtFRI_EVE_ET.Decimals = 0
        Me.txtFRI_EVE_ET.Location = New System.Drawing.Point(452, 162)
        Me.txtFRI_EVE_ET.Name = "txtFRI_EVE_ET"
        Me.txtFRI_EVE_ET.Negatives = True
        Me.txtFRI_EVE_ET.Size = New System.Drawing.Size(50, 21)
        Me.txtFRI_EVE_ET.TabIndex = 37
        Me.txtFRI_EVE_ET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtFRI_EVE_ET.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtFRI_EVE_ET.UpperCase = False
        '
        'txtFRI_EVE_ST
        '
        Me.txtFRI_EVE_ST.Decimals = 0
        Me.txtFRI_EVE_ST.Location = New System.Drawing.Point(396, 162)
        Me.txtFRI_EVE_ST.Name = "txtFRI_EVE_ST"
        Me.txtFRI_EVE_ST.Negatives = True
        Me.txtFRI_EVE_ST.Size = New System.Drawing.Size(50, 21)
        Me.txtFRI_EVE_ST.TabIndex = 36
        Me.txtFRI_EVE_ST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtFRI_EVE_ST.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtFRI_EVE_ST.UpperCase = False
        '
        'txtFRI_MORN_DUR
        '
        Me.txtFRI_MORN_DUR.Decimals = 0
        Me.txtFRI_MORN_DUR.Location = New System.Drawing.Point(299, 162)
        Me.txtFRI_MORN_DUR.Name = "txtFRI_MORN_DUR"
        Me.txtFRI_MORN_DUR.Negatives = True
        Me.txtFRI_MORN_DUR.Size = New System.Drawing.Size(50, 21)
        Me.txtFRI_MORN_DUR.TabIndex = 34
        Me.txtFRI_MORN_DUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtFRI_MORN_DUR.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtFRI_MORN_DUR.UpperCase = False
        '
        'txtFRI_MORN_ET
        '
        Me.txtFRI_MORN_ET.Decimals = 0
        Me.txtFRI_MORN_ET.Location = New System.Drawing.Point(243, 162)
        Me.txtFRI_MORN_ET.Name = "txtFRI_MORN_ET"
        Me.txtFRI_MORN_ET.Negatives = True
        Me.txtFRI_MORN_ET.Size = New System.Drawing.Size(50, 21)
        Me.txtFRI_MORN_ET.TabIndex = 33
        Me.txtFRI_MORN_ET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtFRI_MORN_ET.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtFRI_MORN_ET.UpperCase = False
        '
        'txtFRI_MORN_ST
        '
        Me.txtFRI_MORN_ST.Decimals = 0
        Me.txtFRI_MORN_ST.Location = New System.Drawing.Point(187, 162)
        Me.txtFRI_MORN_ST.Name = "txtFRI_MORN_ST"
        Me.txtFRI_MORN_ST.Negatives = True
        Me.txtFRI_MORN_ST.Size = New System.Drawing.Size(50, 21)
        Me.txtFRI_MORN_ST.TabIndex = 32
        Me.txtFRI_MORN_ST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtFRI_MORN_ST.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtFRI_MORN_ST.UpperCase = False
        '
        'txtTHU_EVE_DUR
        '
        Me.txtTHU_EVE_DUR.Decimals = 0
        Me.txtTHU_EVE_DUR.Location = New System.Drawing.Point(508, 135)
        Me.txtTHU_EVE_DUR.Name = "txtTHU_EVE_DUR"
        Me.txtTHU_EVE_DUR.Negatives = True
        Me.txtTHU_EVE_DUR.Size = New System.Drawing.Size(50, 21)
        Me.txtTHU_EVE_DUR.TabIndex = 31
        Me.txtTHU_EVE_DUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTHU_EVE_DUR.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtTHU_EVE_DUR.UpperCase = False
        '
        'txtTHU_EVE_ET
        '
        Me.txtTHU_EVE_ET.Decimals = 0
        Me.txtTHU_EVE_ET.Location = New System.Drawing.Point(452, 135)
        Me.txtTHU_EVE_ET.Name = "txtTHU_EVE_ET"
        Me.txtTHU_EVE_ET.Negatives = True
        Me.txtTHU_EVE_ET.Size = New System.Drawing.Size(50, 21)
        Me.txtTHU_EVE_ET.TabIndex = 30
        Me.txtTHU_EVE_ET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTHU_EVE_ET.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtTHU_EVE_ET.UpperCase = False
        '
        'txtTHU_EVE_ST
        '
        Me.txtTHU_EVE_ST.Decimals = 0
        Me.txtTHU_EVE_ST.Location = New System.Drawing.Point(396, 135)
        Me.txtTHU_EVE_ST.Name = "txtTHU_EVE_ST"
        Me.txtTHU_EVE_ST.Negatives = True
        Me.txtTHU_EVE_ST.Size = New System.Drawing.Size(50, 21)
        Me.txtTHU_EVE_ST.TabIndex = 29
        Me.txtTHU_EVE_ST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTHU_EVE_ST.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtTHU_EVE_ST.UpperCase = False
        '
        'txtTHU_MORN_DUR
        '
        Me.txtTHU_MORN_DUR.Decimals = 0
        Me.txtTHU_MORN_DUR.Location = New System.Drawing.Point(299, 135)
        Me.txtTHU_MORN_DUR.Name = "txtTHU_MORN_DUR"
        Me.txtTHU_MORN_DUR.Negatives = True
        Me.txtTHU_MORN_DUR.Size = New System.Drawing.Size(50, 21)
        Me.txtTHU_MORN_DUR.TabIndex = 27
        Me.txtTHU_MORN_DUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTHU_MORN_DUR.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtTHU_MORN_DUR.UpperCase = False
        '
        'txtTHU_MORN_ET
        '
        Me.txtTHU_MORN_ET.Decimals = 0
        Me.txtTHU_MORN_ET.Location = New System.Drawing.Point(243, 135)
        Me.txtTHU_MORN_ET.Name = "txtTHU_MORN_ET"
        Me.txtTHU_MORN_ET.Negatives = True
        Me.txtTHU_MORN_ET.Size = New System.Drawing.Size(50, 21)
        Me.txtTHU_MORN_ET.TabIndex = 26
        Me.txtTHU_MORN_ET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTHU_MORN_ET.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtTHU_MORN_ET.UpperCase = False
        '
        'txtTHU_MORN_ST
        '
        Me.txtTHU_MORN_ST.Decimals = 0
        Me.txtTHU_MORN_ST.Location = New System.Drawing.Point(187, 135)
        Me.txtTHU_MORN_ST.Name = "txtTHU_MORN_ST"
        Me.txtTHU_MORN_ST.Negatives = True
        Me.txtTHU_MORN_ST.Size = New System.Drawing.Size(50, 21)
        Me.txtTHU_MORN_ST.TabIndex = 25
        Me.txtTHU_MORN_ST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTHU_MORN_ST.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtTHU_MORN_ST.UpperCase = False
        '
        'txtWED_EVE_DUR
        '
        Me.txtWED_EVE_DUR.Decimals = 0
        Me.txtWED_EVE_DUR.Location = New System.Drawing.Point(508, 108)
        Me.txtWED_EVE_DUR.Name = "txtWED_EVE_DUR"
        Me.txtWED_EVE_DUR.Negatives = True
        Me.txtWED_EVE_DUR.Size = New System.Drawing.Size(50, 21)
        Me.txtWED_EVE_DUR.TabIndex = 24
        Me.txtWED_EVE_DUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtWED_EVE_DUR.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtWED_EVE_DUR.UpperCase = False
        '
        'txtWED_EVE_ET
        '
        Me.txtWED_EVE_ET.Decimals = 0
        Me.txtWED_EVE_ET.Location = New System.Drawing.Point(452, 108)
        Me.txtWED_EVE_ET.Name = "txtWED_EVE_ET"
        Me.txtWED_EVE_ET.Negatives = True
        Me.txtWED_EVE_ET.Size = New System.Drawing.Size(50, 21)
        Me.txtWED_EVE_ET.TabIndex = 23
        Me.txtWED_EVE_ET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtWED_EVE_ET.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtWED_EVE_ET.UpperCase = False
        '
        'txtWED_EVE_ST
        '
        Me.txtWED_EVE_ST.Decimals = 0
        Me.txtWED_EVE_ST.Location = New System.Drawing.Point(396, 108)
        Me.txtWED_EVE_ST.Name = "txtWED_EVE_ST"
        Me.txtWED_EVE_ST.Negatives = True
        Me.txtWED_EVE_ST.Size = New System.Drawing.Size(50, 21)
        Me.txtWED_EVE_ST.TabIndex = 22
        Me.txtWED_EVE_ST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtWED_EVE_ST.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtWED_EVE_ST.UpperCase = False
        '
        'txtWED_MORN_DUR
        '
        Me.txtWED_MORN_DUR.Decimals = 0
        Me.txtWED_MORN_DUR.Location = New System.Drawing.Point(299, 108)
        Me.txtWED_MORN_DUR.Name = "txtWED_MORN_DUR"
        Me.txtWED_MORN_DUR.Negatives = True
        Me.txtWED_MORN_DUR.Size = New System.Drawing.Size(50, 21)
        Me.txtWED_MORN_DUR.TabIndex = 20
        Me.txtWED_MORN_DUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtWED_MORN_DUR.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtWED_MORN_DUR.UpperCase = False
        '
        'txtWED_MORN_ET
        '
        Me.txtWED_MORN_ET.Decimals = 0
        Me.txtWED_MORN_ET.Location = New System.Drawing.Point(243, 108)
        Me.txtWED_MORN_ET.Name = "txtWED_MORN_ET"
        Me.txtWED_MORN_ET.Negatives = True
        Me.txtWED_MORN_ET.Size = New System.Drawing.Size(50, 21)
        Me.txtWED_MORN_ET.TabIndex = 19
        Me.txtWED_MORN_ET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtWED_MORN_ET.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtWED_MORN_ET.UpperCase = False
        '
        'txtWED_MORN_ST
        '
        Me.txtWED_MORN_ST.Decimals = 0
        Me.txtWED_MORN_ST.Location = New System.Drawing.Point(187, 108)
        Me.txtWED_MORN_ST.Name = "txtWED_MORN_ST"
        Me.txtWED_MORN_ST.Negatives = True
        Me.txtWED_MORN_ST.Size = New System.Drawing.Size(50, 21)
        Me.txtWED_MORN_ST.TabIndex = 18
        Me.txtWED_MORN_ST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtWED_MORN_ST.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtWED_MORN_ST.UpperCase = False
        '
        'txtTUE_EVE_DUR
        '
        Me.txtTUE_EVE_DUR.Decimals = 0
        Me.txtTUE_EVE_DUR.Location = New System.Drawing.Point(508, 81)
        Me.txtTUE_EVE_DUR.Name = "txtTUE_EVE_DUR"
        Me.txtTUE_EVE_DUR.Negatives = True
        Me.txtTUE_EVE_DUR.Size = New System.Drawing.Size(50, 21)
        Me.txtTUE_EVE_DUR.TabIndex = 17
        Me.txtTUE_EVE_DUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTUE_EVE_DUR.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtTUE_EVE_DUR.UpperCase = False
        '
        'txtTUE_EVE_ET
        '
        Me.txtTUE_EVE_ET.Decimals = 0
        Me.txtTUE_EVE_ET.Location = New System.Drawing.Point(452, 81)
        Me.txtTUE_EVE_ET.Name = "txtTUE_EVE_ET"
        Me.txtTUE_EVE_ET.Negatives = True
        Me.txtTUE_EVE_ET.Size = New System.Drawing.Size(50, 21)
        Me.txtTUE_EVE_ET.TabIndex = 16
        Me.txtTUE_EVE_ET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTUE_EVE_ET.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtTUE_EVE_ET.UpperCase = False
        '
        'txtTUE_EVE_ST
        '
        Me.txtTUE_EVE_ST.Decimals = 0
        Me.txtTUE_EVE_ST.Location = New System.Drawing.Point(396, 81)
        Me.txtTUE_EVE_ST.Name = "txtTUE_EVE_ST"
        Me.txtTUE_EVE_ST.Negatives = True
        Me.txtTUE_EVE_ST.Size = New System.Drawing.Size(50, 21)
        Me.txtTUE_EVE_ST.TabIndex = 15
        Me.txtTUE_EVE_ST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTUE_EVE_ST.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtTUE_EVE_ST.UpperCase = False
        '
        'txtTUE_MORN_DUR
        '
        Me.txtTUE_MORN_DUR.Decimals = 0
        Me.txtTUE_MORN_DUR.Location = New System.Drawing.Point(299, 81)
        Me.txtTUE_MORN_DUR.Name = "txtTUE_MORN_DUR"
        Me.txtTUE_MORN_DUR.Negatives = True
        Me.txtTUE_MORN_DUR.Size = New System.Drawing.Size(50, 21)
        Me.txtTUE_MORN_DUR.TabIndex = 13
        Me.txtTUE_MORN_DUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTUE_MORN_DUR.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtTUE_MORN_DUR.UpperCase = False
        '
        'txtTUE_MORN_ET
        '
        Me.txtTUE_MORN_ET.Decimals = 0
        Me.txtTUE_MORN_ET.Location = New System.Drawing.Point(243, 81)
        Me.txtTUE_MORN_ET.Name = "txtTUE_MORN_ET"
        Me.txtTUE_MORN_ET.Negatives = True
        Me.txtTUE_MORN_ET.Size = New System.Drawing.Size(50, 21)
        Me.txtTUE_MORN_ET.TabIndex = 12
        Me.txtTUE_MORN_ET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTUE_MORN_ET.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtTUE_MORN_ET.UpperCase = False
        '
        'txtTUE_MORN_ST
        '
        Me.txtTUE_MORN_ST.Decimals = 0
        Me.txtTUE_MORN_ST.Location = New System.Drawing.Point(187, 81)
        Me.txtTUE_MORN_ST.Name = "txtTUE_MORN_ST"
        Me.txtTUE_MORN_ST.Negatives = True
        Me.txtTUE_MORN_ST.Size = New System.Drawing.Size(50, 21)
        Me.txtTUE_MORN_ST.TabIndex = 11
        Me.txtTUE_MORN_ST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTUE_MORN_ST.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtTUE_MORN_ST.UpperCase = False
        '
        'txtMON_EVE_DUR
        '
        Me.txtMON_EVE_DUR.Decimals = 0
        Me.txtMON_EVE_DUR.Location = New System.Drawing.Point(508, 54)
        Me.txtMON_EVE_DUR.Name = "txtMON_EVE_DUR"
        Me.txtMON_EVE_DUR.Negatives = True
        Me.txtMON_EVE_DUR.Size = New System.Drawing.Size(50, 21)
        Me.txtMON_EVE_DUR.TabIndex = 10
        Me.txtMON_EVE_DUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMON_EVE_DUR.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtMON_EVE_DUR.UpperCase = False
        '
        'txtMON_EVE_ET
        '
        Me.txtMON_EVE_ET.Decimals = 0
        Me.txtMON_EVE_ET.Location = New System.Drawing.Point(452, 54)
        Me.txtMON_EVE_ET.Name = "txtMON_EVE_ET"
        Me.txtMON_EVE_ET.Negatives = True
        Me.txtMON_EVE_ET.Size = New System.Drawing.Size(50, 21)
        Me.txtMON_EVE_ET.TabIndex = 9
        Me.txtMON_EVE_ET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMON_EVE_ET.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtMON_EVE_ET.UpperCase = False
        '
        'txtMON_EVE_ST
        '
        Me.txtMON_EVE_ST.Decimals = 0
        Me.txtMON_EVE_ST.Location = New System.Drawing.Point(396, 54)
        Me.txtMON_EVE_ST.Name = "txtMON_EVE_ST"
        Me.txtMON_EVE_ST.Negatives = True
        Me.txtMON_EVE_ST.Size = New System.Drawing.Size(50, 21)
        Me.txtMON_EVE_ST.TabIndex = 8
        Me.txtMON_EVE_ST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMON_EVE_ST.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtMON_EVE_ST.UpperCase = False
        '
        'txtMON_MORN_DUR
        '
        Me.txtMON_MORN_DUR.Decimals = 0
        Me.txtMON_MORN_DUR.Location = New System.Drawing.Point(299, 54)
        Me.txtMON_MORN_DUR.Name = "txtMON_MORN_DUR"
        Me.txtMON_MORN_DUR.Negatives = True
        Me.txtMON_MORN_DUR.Size = New System.Drawing.Size(50, 21)
        Me.txtMON_MORN_DUR.TabIndex = 6
        Me.txtMON_MORN_DUR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMON_MORN_DUR.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtMON_MORN_DUR.UpperCase = False
        '
        'txtMON_MORN_ET
        '
        Me.txtMON_MORN_ET.Decimals = 0
        Me.txtMON_MORN_ET.Location = New System.Drawing.Point(243, 54)
        Me.txtMON_MORN_ET.Name = "txtMON_MORN_ET"
        Me.txtMON_MORN_ET.Negatives = True
        Me.txtMON_MORN_ET.Size = New System.Drawing.Size(50, 21)
        Me.txtMON_MORN_ET.TabIndex = 5
        Me.txtMON_MORN_ET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMON_MORN_ET.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtMON_MORN_ET.UpperCase = False
        '
        'txtMON_MORN_ST
        '
        Me.txtMON_MORN_ST.Decimals = 0
        Me.txtMON_MORN_ST.Location = New System.Drawing.Point(187, 54)
        Me.txtMON_MORN_ST.Name = "txtMON_MORN_ST"
        Me.txtMON_MORN_ST.Negatives = True
        Me.txtMON_MORN_ST.Size = New System.Drawing.Size(50, 21)
        Me.txtMON_MORN_ST.TabIndex = 4
        Me.txtMON_MORN_ST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMON_MORN_ST.TextBoxState = HRGlobalVariables.DrarovikTextBoxState.DateType
        Me.txtMON_MORN_ST.UpperCase = False
        '
        'frmWorkingPatterns
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(749, 733)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.UltraExplorerBar1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWorkingPatterns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Working Pattern"
        Me.UltraExplorerBarContainerControl1.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl1.PerformLayout()
        CType(Me.btnClearEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClearStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBarContainerControl3.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl3.PerformLayout()
        Me.UltraExplorerBarContainerControl2.ResumeLayout(False)
        CType(Me.gexNWD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ControlGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBar1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
