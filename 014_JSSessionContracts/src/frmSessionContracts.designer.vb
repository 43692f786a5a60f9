<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSessionContracts
    Inherits GarraRia.frmDrarovikMaint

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
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSessionContracts))
        Me.UltraExplorerBarContainerControl1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
        Me.txtEMP_ID = New GarraRia.DrarovikXref
        Me.txtDES_ID = New GarraRia.DrarovikTextBox
        Me.txtDESCRIPTION = New GarraRia.DrarovikTextBox
        Me.txtSUBJECT_ID = New GarraRia.DrarovikXref
        Me.txtCOURSE_ID = New GarraRia.DrarovikXref
        Me.txtDEPT_ID = New GarraRia.DrarovikXref
        Me.txtPAYROLL_ID = New GarraRia.DrarovikXref
        Me.lblEMP_ID = New GarraRia.DrarovikLabel
        Me.lblDES_ID = New GarraRia.DrarovikLabel
        Me.lblSUBJECT_ID = New GarraRia.DrarovikLabel
        Me.lblCOURSE_ID = New GarraRia.DrarovikLabel
        Me.lblDEPT_ID = New GarraRia.DrarovikLabel
        Me.lblPAYROLL_ID = New GarraRia.DrarovikLabel
        Me.UltraExplorerBarContainerControl2 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
        Me.rdoIgnore = New System.Windows.Forms.RadioButton
        Me.rdoObserve = New System.Windows.Forms.RadioButton
        Me.DrarovikLabel5 = New GarraRia.DrarovikLabel
        Me.txtEND_TIME = New System.Windows.Forms.MaskedTextBox
        Me.txtSTART_TIME = New System.Windows.Forms.MaskedTextBox
        Me.txtDURATION = New System.Windows.Forms.NumericUpDown
        Me.txtOCCURENCES = New System.Windows.Forms.NumericUpDown
        Me.dtpEND_DATE = New GarraRia.DrarovikDate
        Me.dtpSTART_DATE = New GarraRia.DrarovikDate
        Me.cboDAY_NUMBER = New System.Windows.Forms.ComboBox
        Me.DrarovikLabel7 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel4 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel3 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel2 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel1 = New GarraRia.DrarovikLabel
        Me.UltraExplorerBarContainerControl3 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
        Me.txtYEAR_ID = New System.Windows.Forms.MaskedTextBox
        Me.cboSTATUS_ID = New System.Windows.Forms.ComboBox
        Me.txtLOC_ID = New GarraRia.DrarovikXref
        Me.txtLOC_DESC = New System.Windows.Forms.TextBox
        Me.txtROOM_ID = New System.Windows.Forms.TextBox
        Me.chkCOVER_YN = New System.Windows.Forms.CheckBox
        Me.cboCOVER_REASON = New System.Windows.Forms.ComboBox
        Me.txtSTATUS_NAME = New System.Windows.Forms.TextBox
        Me.txtGEN_ANAL = New GarraRia.DrarovikXref
        Me.DrarovikLabel15 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel14 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel13 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel12 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel11 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel10 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel9 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel8 = New GarraRia.DrarovikLabel
        Me.UltraExplorerBarContainerControl4 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
        Me.txtREGISTER_ID = New System.Windows.Forms.TextBox
        Me.txtCON_PRINT_REF = New System.Windows.Forms.TextBox
        Me.txtCODE_ID = New System.Windows.Forms.TextBox
        Me.txtNI_CLAIMED_VALUE = New System.Windows.Forms.NumericUpDown
        Me.txtCLAIMED_VALUE = New System.Windows.Forms.NumericUpDown
        Me.txtEMP_NI_VALUE = New System.Windows.Forms.NumericUpDown
        Me.txtCONT_VALUE = New System.Windows.Forms.NumericUpDown
        Me.txtCONT_RATE = New System.Windows.Forms.NumericUpDown
        Me.chkPRINTED_YN = New System.Windows.Forms.CheckBox
        Me.DrarovikLabel16 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel24 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel23 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel21 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel20 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel19 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel18 = New GarraRia.DrarovikLabel
        Me.DrarovikLabel17 = New GarraRia.DrarovikLabel
        Me.UltraExplorerBarContainerControl5 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
        Me.datesButtons = New System.Windows.Forms.ToolStrip
        Me.deleteButton = New System.Windows.Forms.ToolStripButton
        Me.notesButton = New System.Windows.Forms.ToolStripButton
        Me.gexContractDates = New Janus.Windows.GridEX.GridEX
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        CType(Me.ControlGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ControlGroups.SuspendLayout()
        Me.UltraExplorerBarContainerControl1.SuspendLayout()
        Me.UltraExplorerBarContainerControl2.SuspendLayout()
        CType(Me.txtDURATION, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOCCURENCES, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBarContainerControl3.SuspendLayout()
        Me.UltraExplorerBarContainerControl4.SuspendLayout()
        CType(Me.txtNI_CLAIMED_VALUE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCLAIMED_VALUE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEMP_NI_VALUE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCONT_VALUE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCONT_RATE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBarContainerControl5.SuspendLayout()
        Me.datesButtons.SuspendLayout()
        CType(Me.gexContractDates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ControlGroups
        '
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl1)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl2)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl3)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl4)
        Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl5)
        UltraExplorerBarGroup1.Container = Me.UltraExplorerBarContainerControl1
        UltraExplorerBarGroup1.Settings.ContainerHeight = 180
        UltraExplorerBarGroup1.Text = "Details"
        UltraExplorerBarGroup2.Container = Me.UltraExplorerBarContainerControl2
        UltraExplorerBarGroup2.Settings.ContainerHeight = 160
        UltraExplorerBarGroup2.Text = "When"
        UltraExplorerBarGroup3.Container = Me.UltraExplorerBarContainerControl3
        UltraExplorerBarGroup3.Settings.ContainerHeight = 240
        UltraExplorerBarGroup3.Text = "Other"
        UltraExplorerBarGroup4.Container = Me.UltraExplorerBarContainerControl4
        UltraExplorerBarGroup4.Settings.ContainerHeight = 140
        UltraExplorerBarGroup4.Text = "Values"
        UltraExplorerBarGroup5.Container = Me.UltraExplorerBarContainerControl5
        UltraExplorerBarGroup5.Text = "Dates"
        Me.ControlGroups.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1, UltraExplorerBarGroup2, UltraExplorerBarGroup3, UltraExplorerBarGroup4, UltraExplorerBarGroup5})
        Me.ControlGroups.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.ControlContainer
        Me.ControlGroups.ItemSettings.ForceSerialization = True
        Me.ControlGroups.Margins.ForceSerialization = True
        '
        'UltraExplorerBarContainerControl1
        '
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtEMP_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtDES_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtDESCRIPTION)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtSUBJECT_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtCOURSE_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtDEPT_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.txtPAYROLL_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblEMP_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblDES_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblSUBJECT_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblCOURSE_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblDEPT_ID)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblPAYROLL_ID)
        Me.UltraExplorerBarContainerControl1.Location = New System.Drawing.Point(28, 49)
        Me.UltraExplorerBarContainerControl1.Name = "UltraExplorerBarContainerControl1"
        Me.UltraExplorerBarContainerControl1.Size = New System.Drawing.Size(684, 180)
        Me.UltraExplorerBarContainerControl1.TabIndex = 0
        '
        'txtEMP_ID
        '
        Me.txtEMP_ID.AutoSize = True
        Me.txtEMP_ID.Entity = "PAYCON"
        Me.txtEMP_ID.Field = "EMP_ID"
        Me.txtEMP_ID.IgnoreLeavers = False
        Me.txtEMP_ID.Location = New System.Drawing.Point(70, 0)
        Me.txtEMP_ID.Mode = Nothing
        Me.txtEMP_ID.Name = "txtEMP_ID"
        Me.txtEMP_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtEMP_ID.TabIndex = 0
        Me.txtEMP_ID.Where = Nothing
        Me.txtEMP_ID.XRef = "PNLEMPMST"
        '
        'txtDES_ID
        '
        Me.txtDES_ID.Decimals = 0
        Me.txtDES_ID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDES_ID.Location = New System.Drawing.Point(70, 30)
        Me.txtDES_ID.Name = "txtDES_ID"
        Me.txtDES_ID.Negatives = True
        Me.txtDES_ID.Size = New System.Drawing.Size(73, 21)
        Me.txtDES_ID.TabIndex = 1
        Me.txtDES_ID.TextBoxState = Nothing
        Me.txtDES_ID.UpperCase = False
        '
        'txtDESCRIPTION
        '
        Me.txtDESCRIPTION.Decimals = 0
        Me.txtDESCRIPTION.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDESCRIPTION.Location = New System.Drawing.Point(151, 30)
        Me.txtDESCRIPTION.Name = "txtDESCRIPTION"
        Me.txtDESCRIPTION.Negatives = True
        Me.txtDESCRIPTION.Size = New System.Drawing.Size(280, 21)
        Me.txtDESCRIPTION.TabIndex = 2
        Me.txtDESCRIPTION.TextBoxState = Nothing
        Me.txtDESCRIPTION.UpperCase = False
        '
        'txtSUBJECT_ID
        '
        Me.txtSUBJECT_ID.AutoSize = True
        Me.txtSUBJECT_ID.Entity = "PAYCON"
        Me.txtSUBJECT_ID.Field = "SUBJECT_ID"
        Me.txtSUBJECT_ID.IgnoreLeavers = False
        Me.txtSUBJECT_ID.Location = New System.Drawing.Point(70, 57)
        Me.txtSUBJECT_ID.Mode = Nothing
        Me.txtSUBJECT_ID.Name = "txtSUBJECT_ID"
        Me.txtSUBJECT_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtSUBJECT_ID.TabIndex = 3
        Me.txtSUBJECT_ID.Where = Nothing
        Me.txtSUBJECT_ID.XRef = "PAYSUBJECT"
        '
        'txtCOURSE_ID
        '
        Me.txtCOURSE_ID.AutoSize = True
        Me.txtCOURSE_ID.Entity = "PAYCON"
        Me.txtCOURSE_ID.Field = "COURSE_ID"
        Me.txtCOURSE_ID.IgnoreLeavers = False
        Me.txtCOURSE_ID.Location = New System.Drawing.Point(70, 87)
        Me.txtCOURSE_ID.Mode = Nothing
        Me.txtCOURSE_ID.Name = "txtCOURSE_ID"
        Me.txtCOURSE_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtCOURSE_ID.TabIndex = 4
        Me.txtCOURSE_ID.Where = Nothing
        Me.txtCOURSE_ID.XRef = "PAYCOURSE"
        '
        'txtDEPT_ID
        '
        Me.txtDEPT_ID.AutoSize = True
        Me.txtDEPT_ID.Entity = "PAYCON"
        Me.txtDEPT_ID.Field = "DEPT_ID"
        Me.txtDEPT_ID.IgnoreLeavers = False
        Me.txtDEPT_ID.Location = New System.Drawing.Point(70, 117)
        Me.txtDEPT_ID.Mode = Nothing
        Me.txtDEPT_ID.Name = "txtDEPT_ID"
        Me.txtDEPT_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtDEPT_ID.TabIndex = 5
        Me.txtDEPT_ID.Where = Nothing
        Me.txtDEPT_ID.XRef = "PNLDEPT"
        '
        'txtPAYROLL_ID
        '
        Me.txtPAYROLL_ID.AutoSize = True
        Me.txtPAYROLL_ID.Entity = "PAYCON"
        Me.txtPAYROLL_ID.Field = "PAYROLL_ID"
        Me.txtPAYROLL_ID.IgnoreLeavers = False
        Me.txtPAYROLL_ID.Location = New System.Drawing.Point(70, 147)
        Me.txtPAYROLL_ID.Mode = Nothing
        Me.txtPAYROLL_ID.Name = "txtPAYROLL_ID"
        Me.txtPAYROLL_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtPAYROLL_ID.TabIndex = 6
        Me.txtPAYROLL_ID.Where = "FIELD_TYPE='R'"
        Me.txtPAYROLL_ID.XRef = "PAYPAYDED"
        '
        'lblEMP_ID
        '
        Me.lblEMP_ID.AutoSize = True
        Me.lblEMP_ID.Location = New System.Drawing.Point(-3, 0)
        Me.lblEMP_ID.Name = "lblEMP_ID"
        Me.lblEMP_ID.Size = New System.Drawing.Size(53, 13)
        Me.lblEMP_ID.TabIndex = 0
        Me.lblEMP_ID.Text = "Employee"
        '
        'lblDES_ID
        '
        Me.lblDES_ID.AutoSize = True
        Me.lblDES_ID.Location = New System.Drawing.Point(-3, 30)
        Me.lblDES_ID.Name = "lblDES_ID"
        Me.lblDES_ID.Size = New System.Drawing.Size(57, 13)
        Me.lblDES_ID.TabIndex = 1
        Me.lblDES_ID.Text = "Reference"
        '
        'lblSUBJECT_ID
        '
        Me.lblSUBJECT_ID.AutoSize = True
        Me.lblSUBJECT_ID.Location = New System.Drawing.Point(-3, 57)
        Me.lblSUBJECT_ID.Name = "lblSUBJECT_ID"
        Me.lblSUBJECT_ID.Size = New System.Drawing.Size(74, 13)
        Me.lblSUBJECT_ID.TabIndex = 2
        Me.lblSUBJECT_ID.Text = "Area of Study"
        '
        'lblCOURSE_ID
        '
        Me.lblCOURSE_ID.AutoSize = True
        Me.lblCOURSE_ID.Location = New System.Drawing.Point(-3, 87)
        Me.lblCOURSE_ID.Name = "lblCOURSE_ID"
        Me.lblCOURSE_ID.Size = New System.Drawing.Size(43, 13)
        Me.lblCOURSE_ID.TabIndex = 3
        Me.lblCOURSE_ID.Text = "Session"
        '
        'lblDEPT_ID
        '
        Me.lblDEPT_ID.AutoSize = True
        Me.lblDEPT_ID.Location = New System.Drawing.Point(-3, 117)
        Me.lblDEPT_ID.Name = "lblDEPT_ID"
        Me.lblDEPT_ID.Size = New System.Drawing.Size(64, 13)
        Me.lblDEPT_ID.TabIndex = 4
        Me.lblDEPT_ID.Text = "Department"
        '
        'lblPAYROLL_ID
        '
        Me.lblPAYROLL_ID.AutoSize = True
        Me.lblPAYROLL_ID.Location = New System.Drawing.Point(-3, 147)
        Me.lblPAYROLL_ID.Name = "lblPAYROLL_ID"
        Me.lblPAYROLL_ID.Size = New System.Drawing.Size(67, 13)
        Me.lblPAYROLL_ID.TabIndex = 5
        Me.lblPAYROLL_ID.Text = "Payroll Code"
        '
        'UltraExplorerBarContainerControl2
        '
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.rdoIgnore)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.rdoObserve)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.DrarovikLabel5)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.txtEND_TIME)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.txtSTART_TIME)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.txtDURATION)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.txtOCCURENCES)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.dtpEND_DATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.dtpSTART_DATE)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.cboDAY_NUMBER)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.DrarovikLabel7)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.DrarovikLabel4)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.DrarovikLabel3)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.DrarovikLabel2)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.DrarovikLabel1)
        Me.UltraExplorerBarContainerControl2.Location = New System.Drawing.Point(28, 288)
        Me.UltraExplorerBarContainerControl2.Name = "UltraExplorerBarContainerControl2"
        Me.UltraExplorerBarContainerControl2.Size = New System.Drawing.Size(684, 160)
        Me.UltraExplorerBarContainerControl2.TabIndex = 1
        '
        'rdoIgnore
        '
        Me.rdoIgnore.AutoSize = True
        Me.rdoIgnore.Location = New System.Drawing.Point(162, 138)
        Me.rdoIgnore.Name = "rdoIgnore"
        Me.rdoIgnore.Size = New System.Drawing.Size(57, 17)
        Me.rdoIgnore.TabIndex = 15
        Me.rdoIgnore.TabStop = True
        Me.rdoIgnore.Text = "Ignore"
        Me.rdoIgnore.UseVisualStyleBackColor = True
        '
        'rdoObserve
        '
        Me.rdoObserve.AutoSize = True
        Me.rdoObserve.Location = New System.Drawing.Point(87, 138)
        Me.rdoObserve.Name = "rdoObserve"
        Me.rdoObserve.Size = New System.Drawing.Size(66, 17)
        Me.rdoObserve.TabIndex = 14
        Me.rdoObserve.TabStop = True
        Me.rdoObserve.Text = "Observe"
        Me.rdoObserve.UseVisualStyleBackColor = True
        '
        'DrarovikLabel5
        '
        Me.DrarovikLabel5.AutoSize = True
        Me.DrarovikLabel5.Location = New System.Drawing.Point(-3, 137)
        Me.DrarovikLabel5.Name = "DrarovikLabel5"
        Me.DrarovikLabel5.Size = New System.Drawing.Size(50, 13)
        Me.DrarovikLabel5.TabIndex = 16
        Me.DrarovikLabel5.Text = "Calendar"
        '
        'txtEND_TIME
        '
        Me.txtEND_TIME.Location = New System.Drawing.Point(176, 54)
        Me.txtEND_TIME.Mask = "00:00"
        Me.txtEND_TIME.Name = "txtEND_TIME"
        Me.txtEND_TIME.Size = New System.Drawing.Size(43, 21)
        Me.txtEND_TIME.TabIndex = 11
        Me.txtEND_TIME.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txtEND_TIME.ValidatingType = GetType(Date)
        '
        'txtSTART_TIME
        '
        Me.txtSTART_TIME.Location = New System.Drawing.Point(176, 27)
        Me.txtSTART_TIME.Mask = "00:00"
        Me.txtSTART_TIME.Name = "txtSTART_TIME"
        Me.txtSTART_TIME.Size = New System.Drawing.Size(43, 21)
        Me.txtSTART_TIME.TabIndex = 9
        Me.txtSTART_TIME.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txtSTART_TIME.ValidatingType = GetType(Date)
        '
        'txtDURATION
        '
        Me.txtDURATION.Location = New System.Drawing.Point(88, 84)
        Me.txtDURATION.Name = "txtDURATION"
        Me.txtDURATION.Size = New System.Drawing.Size(82, 21)
        Me.txtDURATION.TabIndex = 12
        '
        'txtOCCURENCES
        '
        Me.txtOCCURENCES.Location = New System.Drawing.Point(87, 111)
        Me.txtOCCURENCES.Name = "txtOCCURENCES"
        Me.txtOCCURENCES.Size = New System.Drawing.Size(83, 21)
        Me.txtOCCURENCES.TabIndex = 13
        '
        'dtpEND_DATE
        '
        Me.dtpEND_DATE.Location = New System.Drawing.Point(87, 54)
        Me.dtpEND_DATE.Name = "dtpEND_DATE"
        Me.dtpEND_DATE.Size = New System.Drawing.Size(83, 21)
        Me.dtpEND_DATE.TabIndex = 10
        Me.dtpEND_DATE.Value = New Date(CType(0, Long))
        '
        'dtpSTART_DATE
        '
        Me.dtpSTART_DATE.Location = New System.Drawing.Point(87, 27)
        Me.dtpSTART_DATE.Name = "dtpSTART_DATE"
        Me.dtpSTART_DATE.Size = New System.Drawing.Size(83, 21)
        Me.dtpSTART_DATE.TabIndex = 8
        Me.dtpSTART_DATE.Value = New Date(CType(0, Long))
        '
        'cboDAY_NUMBER
        '
        Me.cboDAY_NUMBER.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDAY_NUMBER.FormattingEnabled = True
        Me.cboDAY_NUMBER.Location = New System.Drawing.Point(87, 0)
        Me.cboDAY_NUMBER.Name = "cboDAY_NUMBER"
        Me.cboDAY_NUMBER.Size = New System.Drawing.Size(132, 21)
        Me.cboDAY_NUMBER.TabIndex = 7
        Me.cboDAY_NUMBER.Tag = "DAY_NUMBER.PAYCON"
        '
        'DrarovikLabel7
        '
        Me.DrarovikLabel7.AutoSize = True
        Me.DrarovikLabel7.Location = New System.Drawing.Point(-3, 86)
        Me.DrarovikLabel7.Name = "DrarovikLabel7"
        Me.DrarovikLabel7.Size = New System.Drawing.Size(48, 13)
        Me.DrarovikLabel7.TabIndex = 6
        Me.DrarovikLabel7.Text = "Duration"
        '
        'DrarovikLabel4
        '
        Me.DrarovikLabel4.AutoSize = True
        Me.DrarovikLabel4.Location = New System.Drawing.Point(-3, 113)
        Me.DrarovikLabel4.Name = "DrarovikLabel4"
        Me.DrarovikLabel4.Size = New System.Drawing.Size(63, 13)
        Me.DrarovikLabel4.TabIndex = 3
        Me.DrarovikLabel4.Text = "Occurences"
        '
        'DrarovikLabel3
        '
        Me.DrarovikLabel3.AutoSize = True
        Me.DrarovikLabel3.Location = New System.Drawing.Point(-3, 54)
        Me.DrarovikLabel3.Name = "DrarovikLabel3"
        Me.DrarovikLabel3.Size = New System.Drawing.Size(51, 13)
        Me.DrarovikLabel3.TabIndex = 2
        Me.DrarovikLabel3.Text = "End Date"
        '
        'DrarovikLabel2
        '
        Me.DrarovikLabel2.AutoSize = True
        Me.DrarovikLabel2.Location = New System.Drawing.Point(-3, 30)
        Me.DrarovikLabel2.Name = "DrarovikLabel2"
        Me.DrarovikLabel2.Size = New System.Drawing.Size(57, 13)
        Me.DrarovikLabel2.TabIndex = 1
        Me.DrarovikLabel2.Text = "Start Date"
        '
        'DrarovikLabel1
        '
        Me.DrarovikLabel1.AutoSize = True
        Me.DrarovikLabel1.Location = New System.Drawing.Point(-3, 0)
        Me.DrarovikLabel1.Name = "DrarovikLabel1"
        Me.DrarovikLabel1.Size = New System.Drawing.Size(60, 13)
        Me.DrarovikLabel1.TabIndex = 0
        Me.DrarovikLabel1.Text = "Day / Type"
        '
        'UltraExplorerBarContainerControl3
        '
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtYEAR_ID)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.cboSTATUS_ID)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtLOC_ID)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtLOC_DESC)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtROOM_ID)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.chkCOVER_YN)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.cboCOVER_REASON)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtSTATUS_NAME)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.txtGEN_ANAL)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.DrarovikLabel15)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.DrarovikLabel14)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.DrarovikLabel13)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.DrarovikLabel12)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.DrarovikLabel11)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.DrarovikLabel10)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.DrarovikLabel9)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.DrarovikLabel8)
        Me.UltraExplorerBarContainerControl3.Location = New System.Drawing.Point(28, 507)
        Me.UltraExplorerBarContainerControl3.Name = "UltraExplorerBarContainerControl3"
        Me.UltraExplorerBarContainerControl3.Size = New System.Drawing.Size(684, 240)
        Me.UltraExplorerBarContainerControl3.TabIndex = 2
        '
        'txtYEAR_ID
        '
        Me.txtYEAR_ID.Location = New System.Drawing.Point(88, 29)
        Me.txtYEAR_ID.Mask = "00/00"
        Me.txtYEAR_ID.Name = "txtYEAR_ID"
        Me.txtYEAR_ID.Size = New System.Drawing.Size(40, 21)
        Me.txtYEAR_ID.TabIndex = 17
        '
        'cboSTATUS_ID
        '
        Me.cboSTATUS_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSTATUS_ID.FormattingEnabled = True
        Me.cboSTATUS_ID.Location = New System.Drawing.Point(87, 3)
        Me.cboSTATUS_ID.Name = "cboSTATUS_ID"
        Me.cboSTATUS_ID.Size = New System.Drawing.Size(132, 21)
        Me.cboSTATUS_ID.TabIndex = 16
        Me.cboSTATUS_ID.Tag = "STATUS_ID.PAYCON"
        '
        'txtLOC_ID
        '
        Me.txtLOC_ID.AutoSize = True
        Me.txtLOC_ID.Entity = "PAYCON"
        Me.txtLOC_ID.Field = "LOC_ID"
        Me.txtLOC_ID.IgnoreLeavers = False
        Me.txtLOC_ID.Location = New System.Drawing.Point(88, 56)
        Me.txtLOC_ID.Mode = Nothing
        Me.txtLOC_ID.Name = "txtLOC_ID"
        Me.txtLOC_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtLOC_ID.TabIndex = 18
        Me.txtLOC_ID.Where = Nothing
        Me.txtLOC_ID.XRef = "PNLLOCS"
        '
        'txtLOC_DESC
        '
        Me.txtLOC_DESC.Location = New System.Drawing.Point(88, 82)
        Me.txtLOC_DESC.Name = "txtLOC_DESC"
        Me.txtLOC_DESC.Size = New System.Drawing.Size(252, 21)
        Me.txtLOC_DESC.TabIndex = 19
        '
        'txtROOM_ID
        '
        Me.txtROOM_ID.Location = New System.Drawing.Point(87, 109)
        Me.txtROOM_ID.Name = "txtROOM_ID"
        Me.txtROOM_ID.Size = New System.Drawing.Size(100, 21)
        Me.txtROOM_ID.TabIndex = 20
        '
        'chkCOVER_YN
        '
        Me.chkCOVER_YN.AutoSize = True
        Me.chkCOVER_YN.Location = New System.Drawing.Point(88, 136)
        Me.chkCOVER_YN.Name = "chkCOVER_YN"
        Me.chkCOVER_YN.Size = New System.Drawing.Size(55, 17)
        Me.chkCOVER_YN.TabIndex = 21
        Me.chkCOVER_YN.Text = "Cover"
        Me.chkCOVER_YN.UseVisualStyleBackColor = True
        '
        'cboCOVER_REASON
        '
        Me.cboCOVER_REASON.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCOVER_REASON.FormattingEnabled = True
        Me.cboCOVER_REASON.Location = New System.Drawing.Point(87, 159)
        Me.cboCOVER_REASON.Name = "cboCOVER_REASON"
        Me.cboCOVER_REASON.Size = New System.Drawing.Size(121, 21)
        Me.cboCOVER_REASON.TabIndex = 22
        Me.cboCOVER_REASON.Tag = "COVER_REASON.PAYCON"
        '
        'txtSTATUS_NAME
        '
        Me.txtSTATUS_NAME.Location = New System.Drawing.Point(88, 186)
        Me.txtSTATUS_NAME.Name = "txtSTATUS_NAME"
        Me.txtSTATUS_NAME.Size = New System.Drawing.Size(100, 21)
        Me.txtSTATUS_NAME.TabIndex = 23
        '
        'txtGEN_ANAL
        '
        Me.txtGEN_ANAL.AutoSize = True
        Me.txtGEN_ANAL.Entity = "PAYCON"
        Me.txtGEN_ANAL.Field = "GEN_ANAL"
        Me.txtGEN_ANAL.IgnoreLeavers = False
        Me.txtGEN_ANAL.Location = New System.Drawing.Point(88, 213)
        Me.txtGEN_ANAL.Mode = Nothing
        Me.txtGEN_ANAL.Name = "txtGEN_ANAL"
        Me.txtGEN_ANAL.Size = New System.Drawing.Size(364, 24)
        Me.txtGEN_ANAL.TabIndex = 24
        Me.txtGEN_ANAL.Where = Nothing
        Me.txtGEN_ANAL.XRef = Nothing
        '
        'DrarovikLabel15
        '
        Me.DrarovikLabel15.AutoSize = True
        Me.DrarovikLabel15.Location = New System.Drawing.Point(-3, 213)
        Me.DrarovikLabel15.Name = "DrarovikLabel15"
        Me.DrarovikLabel15.Size = New System.Drawing.Size(46, 13)
        Me.DrarovikLabel15.TabIndex = 7
        Me.DrarovikLabel15.Text = "Analsyis"
        '
        'DrarovikLabel14
        '
        Me.DrarovikLabel14.AutoSize = True
        Me.DrarovikLabel14.Location = New System.Drawing.Point(-3, 192)
        Me.DrarovikLabel14.Name = "DrarovikLabel14"
        Me.DrarovikLabel14.Size = New System.Drawing.Size(55, 13)
        Me.DrarovikLabel14.TabIndex = 6
        Me.DrarovikLabel14.Text = "Cover For"
        '
        'DrarovikLabel13
        '
        Me.DrarovikLabel13.AutoSize = True
        Me.DrarovikLabel13.Location = New System.Drawing.Point(-3, 162)
        Me.DrarovikLabel13.Name = "DrarovikLabel13"
        Me.DrarovikLabel13.Size = New System.Drawing.Size(43, 13)
        Me.DrarovikLabel13.TabIndex = 5
        Me.DrarovikLabel13.Text = "Reason"
        '
        'DrarovikLabel12
        '
        Me.DrarovikLabel12.AutoSize = True
        Me.DrarovikLabel12.Location = New System.Drawing.Point(-3, 112)
        Me.DrarovikLabel12.Name = "DrarovikLabel12"
        Me.DrarovikLabel12.Size = New System.Drawing.Size(34, 13)
        Me.DrarovikLabel12.TabIndex = 4
        Me.DrarovikLabel12.Text = "Room"
        '
        'DrarovikLabel11
        '
        Me.DrarovikLabel11.AutoSize = True
        Me.DrarovikLabel11.Location = New System.Drawing.Point(-3, 85)
        Me.DrarovikLabel11.Name = "DrarovikLabel11"
        Me.DrarovikLabel11.Size = New System.Drawing.Size(94, 13)
        Me.DrarovikLabel11.TabIndex = 3
        Me.DrarovikLabel11.Text = "Location Summary"
        '
        'DrarovikLabel10
        '
        Me.DrarovikLabel10.AutoSize = True
        Me.DrarovikLabel10.Location = New System.Drawing.Point(-3, 56)
        Me.DrarovikLabel10.Name = "DrarovikLabel10"
        Me.DrarovikLabel10.Size = New System.Drawing.Size(47, 13)
        Me.DrarovikLabel10.TabIndex = 2
        Me.DrarovikLabel10.Text = "Location"
        '
        'DrarovikLabel9
        '
        Me.DrarovikLabel9.AutoSize = True
        Me.DrarovikLabel9.Location = New System.Drawing.Point(-3, 29)
        Me.DrarovikLabel9.Name = "DrarovikLabel9"
        Me.DrarovikLabel9.Size = New System.Drawing.Size(68, 13)
        Me.DrarovikLabel9.TabIndex = 1
        Me.DrarovikLabel9.Text = "Activity Year"
        '
        'DrarovikLabel8
        '
        Me.DrarovikLabel8.AutoSize = True
        Me.DrarovikLabel8.Location = New System.Drawing.Point(-3, 6)
        Me.DrarovikLabel8.Name = "DrarovikLabel8"
        Me.DrarovikLabel8.Size = New System.Drawing.Size(38, 13)
        Me.DrarovikLabel8.TabIndex = 0
        Me.DrarovikLabel8.Text = "Status"
        '
        'UltraExplorerBarContainerControl4
        '
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtREGISTER_ID)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtCON_PRINT_REF)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtCODE_ID)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtNI_CLAIMED_VALUE)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtCLAIMED_VALUE)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtEMP_NI_VALUE)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtCONT_VALUE)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.txtCONT_RATE)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.chkPRINTED_YN)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.DrarovikLabel16)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.DrarovikLabel24)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.DrarovikLabel23)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.DrarovikLabel21)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.DrarovikLabel20)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.DrarovikLabel19)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.DrarovikLabel18)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.DrarovikLabel17)
        Me.UltraExplorerBarContainerControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl4.Name = "UltraExplorerBarContainerControl4"
        Me.UltraExplorerBarContainerControl4.Size = New System.Drawing.Size(684, 140)
        Me.UltraExplorerBarContainerControl4.TabIndex = 3
        Me.UltraExplorerBarContainerControl4.Visible = False
        '
        'txtREGISTER_ID
        '
        Me.txtREGISTER_ID.Location = New System.Drawing.Point(376, 87)
        Me.txtREGISTER_ID.Name = "txtREGISTER_ID"
        Me.txtREGISTER_ID.Size = New System.Drawing.Size(100, 21)
        Me.txtREGISTER_ID.TabIndex = 33
        '
        'txtCON_PRINT_REF
        '
        Me.txtCON_PRINT_REF.Location = New System.Drawing.Point(376, 59)
        Me.txtCON_PRINT_REF.Name = "txtCON_PRINT_REF"
        Me.txtCON_PRINT_REF.Size = New System.Drawing.Size(100, 21)
        Me.txtCON_PRINT_REF.TabIndex = 32
        '
        'txtCODE_ID
        '
        Me.txtCODE_ID.Location = New System.Drawing.Point(376, 7)
        Me.txtCODE_ID.Name = "txtCODE_ID"
        Me.txtCODE_ID.Size = New System.Drawing.Size(100, 21)
        Me.txtCODE_ID.TabIndex = 30
        Me.txtCODE_ID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNI_CLAIMED_VALUE
        '
        Me.txtNI_CLAIMED_VALUE.DecimalPlaces = 2
        Me.txtNI_CLAIMED_VALUE.Location = New System.Drawing.Point(112, 109)
        Me.txtNI_CLAIMED_VALUE.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtNI_CLAIMED_VALUE.Name = "txtNI_CLAIMED_VALUE"
        Me.txtNI_CLAIMED_VALUE.Size = New System.Drawing.Size(96, 21)
        Me.txtNI_CLAIMED_VALUE.TabIndex = 29
        '
        'txtCLAIMED_VALUE
        '
        Me.txtCLAIMED_VALUE.DecimalPlaces = 2
        Me.txtCLAIMED_VALUE.Location = New System.Drawing.Point(112, 85)
        Me.txtCLAIMED_VALUE.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtCLAIMED_VALUE.Name = "txtCLAIMED_VALUE"
        Me.txtCLAIMED_VALUE.Size = New System.Drawing.Size(96, 21)
        Me.txtCLAIMED_VALUE.TabIndex = 28
        '
        'txtEMP_NI_VALUE
        '
        Me.txtEMP_NI_VALUE.DecimalPlaces = 2
        Me.txtEMP_NI_VALUE.Location = New System.Drawing.Point(112, 59)
        Me.txtEMP_NI_VALUE.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtEMP_NI_VALUE.Name = "txtEMP_NI_VALUE"
        Me.txtEMP_NI_VALUE.Size = New System.Drawing.Size(96, 21)
        Me.txtEMP_NI_VALUE.TabIndex = 27
        '
        'txtCONT_VALUE
        '
        Me.txtCONT_VALUE.DecimalPlaces = 2
        Me.txtCONT_VALUE.Location = New System.Drawing.Point(112, 32)
        Me.txtCONT_VALUE.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtCONT_VALUE.Name = "txtCONT_VALUE"
        Me.txtCONT_VALUE.Size = New System.Drawing.Size(96, 21)
        Me.txtCONT_VALUE.TabIndex = 26
        '
        'txtCONT_RATE
        '
        Me.txtCONT_RATE.DecimalPlaces = 2
        Me.txtCONT_RATE.Location = New System.Drawing.Point(112, 7)
        Me.txtCONT_RATE.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.txtCONT_RATE.Name = "txtCONT_RATE"
        Me.txtCONT_RATE.Size = New System.Drawing.Size(96, 21)
        Me.txtCONT_RATE.TabIndex = 25
        '
        'chkPRINTED_YN
        '
        Me.chkPRINTED_YN.AutoSize = True
        Me.chkPRINTED_YN.Location = New System.Drawing.Point(376, 33)
        Me.chkPRINTED_YN.Name = "chkPRINTED_YN"
        Me.chkPRINTED_YN.Size = New System.Drawing.Size(60, 17)
        Me.chkPRINTED_YN.TabIndex = 31
        Me.chkPRINTED_YN.Text = "Printed"
        Me.chkPRINTED_YN.UseVisualStyleBackColor = True
        '
        'DrarovikLabel16
        '
        Me.DrarovikLabel16.AutoSize = True
        Me.DrarovikLabel16.Location = New System.Drawing.Point(-3, 7)
        Me.DrarovikLabel16.Name = "DrarovikLabel16"
        Me.DrarovikLabel16.Size = New System.Drawing.Size(30, 13)
        Me.DrarovikLabel16.TabIndex = 8
        Me.DrarovikLabel16.Text = "Rate"
        '
        'DrarovikLabel24
        '
        Me.DrarovikLabel24.AutoSize = True
        Me.DrarovikLabel24.Location = New System.Drawing.Point(251, 84)
        Me.DrarovikLabel24.Name = "DrarovikLabel24"
        Me.DrarovikLabel24.Size = New System.Drawing.Size(47, 13)
        Me.DrarovikLabel24.TabIndex = 7
        Me.DrarovikLabel24.Text = "Register"
        '
        'DrarovikLabel23
        '
        Me.DrarovikLabel23.AutoSize = True
        Me.DrarovikLabel23.Location = New System.Drawing.Point(251, 58)
        Me.DrarovikLabel23.Name = "DrarovikLabel23"
        Me.DrarovikLabel23.Size = New System.Drawing.Size(82, 13)
        Me.DrarovikLabel23.TabIndex = 6
        Me.DrarovikLabel23.Text = "Print Reference"
        '
        'DrarovikLabel21
        '
        Me.DrarovikLabel21.AutoSize = True
        Me.DrarovikLabel21.Location = New System.Drawing.Point(251, 7)
        Me.DrarovikLabel21.Name = "DrarovikLabel21"
        Me.DrarovikLabel21.Size = New System.Drawing.Size(89, 13)
        Me.DrarovikLabel21.TabIndex = 4
        Me.DrarovikLabel21.Text = "Contract Number"
        '
        'DrarovikLabel20
        '
        Me.DrarovikLabel20.AutoSize = True
        Me.DrarovikLabel20.Location = New System.Drawing.Point(-3, 111)
        Me.DrarovikLabel20.Name = "DrarovikLabel20"
        Me.DrarovikLabel20.Size = New System.Drawing.Size(100, 13)
        Me.DrarovikLabel20.TabIndex = 3
        Me.DrarovikLabel20.Text = "Overheads Claimed"
        '
        'DrarovikLabel19
        '
        Me.DrarovikLabel19.AutoSize = True
        Me.DrarovikLabel19.Location = New System.Drawing.Point(-3, 87)
        Me.DrarovikLabel19.Name = "DrarovikLabel19"
        Me.DrarovikLabel19.Size = New System.Drawing.Size(73, 13)
        Me.DrarovikLabel19.TabIndex = 2
        Me.DrarovikLabel19.Text = "Value Claimed"
        '
        'DrarovikLabel18
        '
        Me.DrarovikLabel18.AutoSize = True
        Me.DrarovikLabel18.Location = New System.Drawing.Point(-3, 61)
        Me.DrarovikLabel18.Name = "DrarovikLabel18"
        Me.DrarovikLabel18.Size = New System.Drawing.Size(60, 13)
        Me.DrarovikLabel18.TabIndex = 1
        Me.DrarovikLabel18.Text = "Overheads"
        '
        'DrarovikLabel17
        '
        Me.DrarovikLabel17.AutoSize = True
        Me.DrarovikLabel17.Location = New System.Drawing.Point(-3, 34)
        Me.DrarovikLabel17.Name = "DrarovikLabel17"
        Me.DrarovikLabel17.Size = New System.Drawing.Size(33, 13)
        Me.DrarovikLabel17.TabIndex = 0
        Me.DrarovikLabel17.Text = "Value"
        '
        'UltraExplorerBarContainerControl5
        '
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.datesButtons)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.gexContractDates)
        Me.UltraExplorerBarContainerControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl5.Name = "UltraExplorerBarContainerControl5"
        Me.UltraExplorerBarContainerControl5.Size = New System.Drawing.Size(684, 150)
        Me.UltraExplorerBarContainerControl5.TabIndex = 34
        Me.UltraExplorerBarContainerControl5.Visible = False
        '
        'datesButtons
        '
        Me.datesButtons.Dock = System.Windows.Forms.DockStyle.None
        Me.datesButtons.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.datesButtons.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.datesButtons.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.deleteButton, Me.notesButton})
        Me.datesButtons.Location = New System.Drawing.Point(3, 1)
        Me.datesButtons.Name = "datesButtons"
        Me.datesButtons.Size = New System.Drawing.Size(84, 52)
        Me.datesButtons.TabIndex = 2
        Me.datesButtons.Text = "Dates"
        '
        'deleteButton
        '
        Me.deleteButton.Image = CType(resources.GetObject("deleteButton.Image"), System.Drawing.Image)
        Me.deleteButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.deleteButton.Name = "deleteButton"
        Me.deleteButton.Size = New System.Drawing.Size(42, 49)
        Me.deleteButton.Text = "Delete"
        Me.deleteButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'notesButton
        '
        Me.notesButton.Image = CType(resources.GetObject("notesButton.Image"), System.Drawing.Image)
        Me.notesButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.notesButton.Name = "notesButton"
        Me.notesButton.Size = New System.Drawing.Size(39, 49)
        Me.notesButton.Text = "Notes"
        Me.notesButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'gexContractDates
        '
        Me.gexContractDates.Location = New System.Drawing.Point(3, 56)
        Me.gexContractDates.Name = "gexContractDates"
        Me.gexContractDates.Size = New System.Drawing.Size(678, 85)
        Me.gexContractDates.TabIndex = 1
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(150, 150)
        Me.ToolStripContainer1.Location = New System.Drawing.Point(8, 8)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(150, 175)
        Me.ToolStripContainer1.TabIndex = 3
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'frmSessionContracts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(750, 507)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Name = "frmSessionContracts"
        Me.Controls.SetChildIndex(Me.ToolStripContainer1, 0)
        Me.Controls.SetChildIndex(Me.ControlGroups, 0)
        CType(Me.ControlGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ControlGroups.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl1.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl1.PerformLayout()
        Me.UltraExplorerBarContainerControl2.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl2.PerformLayout()
        CType(Me.txtDURATION, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOCCURENCES, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBarContainerControl3.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl3.PerformLayout()
        Me.UltraExplorerBarContainerControl4.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl4.PerformLayout()
        CType(Me.txtNI_CLAIMED_VALUE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCLAIMED_VALUE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEMP_NI_VALUE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCONT_VALUE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCONT_RATE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBarContainerControl5.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl5.PerformLayout()
        Me.datesButtons.ResumeLayout(False)
        Me.datesButtons.PerformLayout()
        CType(Me.gexContractDates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraExplorerBarContainerControl1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents txtPAYROLL_ID As GarraRia.DrarovikXref
    Friend WithEvents txtCOURSE_ID As GarraRia.DrarovikXref
    Friend WithEvents txtDEPT_ID As GarraRia.DrarovikXref
    Friend WithEvents txtEMP_ID As GarraRia.DrarovikXref
    Friend WithEvents lblPAYROLL_ID As GarraRia.DrarovikLabel
    Friend WithEvents lblDEPT_ID As GarraRia.DrarovikLabel
    Friend WithEvents lblCOURSE_ID As GarraRia.DrarovikLabel
    Friend WithEvents lblSUBJECT_ID As GarraRia.DrarovikLabel
    Friend WithEvents lblDES_ID As GarraRia.DrarovikLabel
    Friend WithEvents lblEMP_ID As GarraRia.DrarovikLabel
    Friend WithEvents txtDESCRIPTION As GarraRia.DrarovikTextBox
    Friend WithEvents txtDES_ID As GarraRia.DrarovikTextBox
    Friend WithEvents cboDAY_NUMBER As System.Windows.Forms.ComboBox
    Friend WithEvents DrarovikLabel7 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel4 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel3 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel2 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel1 As GarraRia.DrarovikLabel
    Friend WithEvents txtOCCURENCES As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtpEND_DATE As GarraRia.DrarovikDate
    Friend WithEvents dtpSTART_DATE As GarraRia.DrarovikDate
    Friend WithEvents DrarovikLabel16 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel15 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel14 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel13 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel12 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel11 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel10 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel9 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel8 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel24 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel23 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel21 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel20 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel19 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel18 As GarraRia.DrarovikLabel
    Friend WithEvents DrarovikLabel17 As GarraRia.DrarovikLabel
    Friend WithEvents chkCOVER_YN As System.Windows.Forms.CheckBox
    Friend WithEvents chkPRINTED_YN As System.Windows.Forms.CheckBox
    Friend WithEvents cboSTATUS_ID As System.Windows.Forms.ComboBox
    Friend WithEvents txtROOM_ID As System.Windows.Forms.TextBox
    Friend WithEvents txtLOC_DESC As System.Windows.Forms.TextBox
    Friend WithEvents txtLOC_ID As GarraRia.DrarovikXref
    Friend WithEvents txtSTATUS_NAME As System.Windows.Forms.TextBox
    Friend WithEvents txtGEN_ANAL As GarraRia.DrarovikXref
    Friend WithEvents gexContractDates As Janus.Windows.GridEX.GridEX
    Friend WithEvents txtCODE_ID As System.Windows.Forms.TextBox
    Friend WithEvents txtNI_CLAIMED_VALUE As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtCLAIMED_VALUE As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtEMP_NI_VALUE As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtCONT_VALUE As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtCONT_RATE As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtREGISTER_ID As System.Windows.Forms.TextBox
    Friend WithEvents txtCON_PRINT_REF As System.Windows.Forms.TextBox
    Friend WithEvents txtSUBJECT_ID As GarraRia.DrarovikXref
    Friend WithEvents txtEND_TIME As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtSTART_TIME As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDURATION As System.Windows.Forms.NumericUpDown
    Friend WithEvents rdoIgnore As System.Windows.Forms.RadioButton
    Friend WithEvents rdoObserve As System.Windows.Forms.RadioButton
    Friend WithEvents DrarovikLabel5 As GarraRia.DrarovikLabel
    Friend WithEvents cboCOVER_REASON As System.Windows.Forms.ComboBox
    Friend WithEvents txtYEAR_ID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents datesButtons As System.Windows.Forms.ToolStrip
    Friend WithEvents deleteButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents notesButton As System.Windows.Forms.ToolStripButton
End Class
