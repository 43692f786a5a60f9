<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompanyMaint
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
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblCompanyId = New System.Windows.Forms.Label()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.lblDynCompany = New System.Windows.Forms.Label()
        Me.txtVARIATION_ID = New System.Windows.Forms.TextBox()
        Me.txtDESCRIPTION = New System.Windows.Forms.TextBox()
        Me.cboMAP_TO_COMPANY_ID = New System.Windows.Forms.ComboBox()
        Me.cmdReleaseLocks = New System.Windows.Forms.Button()
        Me.txtWEB_SERVICE_ID = New System.Windows.Forms.TextBox()
        Me.lblWEB_SERVICE_ID = New System.Windows.Forms.Label()
        Me.txtCompany_ID = New GarraRia.DrarovikTextBox()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(439, 127)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(70, 25)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(515, 127)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblCompanyId
        '
        Me.lblCompanyId.AutoSize = True
        Me.lblCompanyId.Location = New System.Drawing.Point(12, 16)
        Me.lblCompanyId.Name = "lblCompanyId"
        Me.lblCompanyId.Size = New System.Drawing.Size(63, 13)
        Me.lblCompanyId.TabIndex = 2
        Me.lblCompanyId.Text = "Company Id"
        '
        'lblCompanyName
        '
        Me.lblCompanyName.AutoSize = True
        Me.lblCompanyName.Location = New System.Drawing.Point(12, 43)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(82, 13)
        Me.lblCompanyName.TabIndex = 3
        Me.lblCompanyName.Text = "Company Name"
        '
        'lblDynCompany
        '
        Me.lblDynCompany.AutoSize = True
        Me.lblDynCompany.Location = New System.Drawing.Point(12, 70)
        Me.lblDynCompany.Name = "lblDynCompany"
        Me.lblDynCompany.Size = New System.Drawing.Size(96, 13)
        Me.lblDynCompany.TabIndex = 4
        Me.lblDynCompany.Text = "Financial Company"
        '
        'txtVARIATION_ID
        '
        Me.txtVARIATION_ID.Location = New System.Drawing.Point(144, 13)
        Me.txtVARIATION_ID.MaxLength = 3
        Me.txtVARIATION_ID.Name = "txtVARIATION_ID"
        Me.txtVARIATION_ID.Size = New System.Drawing.Size(121, 20)
        Me.txtVARIATION_ID.TabIndex = 0
        '
        'txtDESCRIPTION
        '
        Me.txtDESCRIPTION.Location = New System.Drawing.Point(144, 40)
        Me.txtDESCRIPTION.MaxLength = 40
        Me.txtDESCRIPTION.Name = "txtDESCRIPTION"
        Me.txtDESCRIPTION.Size = New System.Drawing.Size(161, 20)
        Me.txtDESCRIPTION.TabIndex = 1
        '
        'cboMAP_TO_COMPANY_ID
        '
        Me.cboMAP_TO_COMPANY_ID.FormattingEnabled = True
        Me.cboMAP_TO_COMPANY_ID.Location = New System.Drawing.Point(144, 67)
        Me.cboMAP_TO_COMPANY_ID.Name = "cboMAP_TO_COMPANY_ID"
        Me.cboMAP_TO_COMPANY_ID.Size = New System.Drawing.Size(161, 21)
        Me.cboMAP_TO_COMPANY_ID.TabIndex = 2
        '
        'cmdReleaseLocks
        '
        Me.cmdReleaseLocks.Location = New System.Drawing.Point(12, 127)
        Me.cmdReleaseLocks.Name = "cmdReleaseLocks"
        Me.cmdReleaseLocks.Size = New System.Drawing.Size(97, 25)
        Me.cmdReleaseLocks.TabIndex = 4
        Me.cmdReleaseLocks.Text = "&Release Locks"
        Me.cmdReleaseLocks.UseVisualStyleBackColor = True
        '
        'txtWEB_SERVICE_ID
        '
        Me.txtWEB_SERVICE_ID.Location = New System.Drawing.Point(144, 95)
        Me.txtWEB_SERVICE_ID.MaxLength = 250
        Me.txtWEB_SERVICE_ID.Name = "txtWEB_SERVICE_ID"
        Me.txtWEB_SERVICE_ID.Size = New System.Drawing.Size(441, 20)
        Me.txtWEB_SERVICE_ID.TabIndex = 3
        '
        'lblWEB_SERVICE_ID
        '
        Me.lblWEB_SERVICE_ID.AutoSize = True
        Me.lblWEB_SERVICE_ID.Location = New System.Drawing.Point(12, 98)
        Me.lblWEB_SERVICE_ID.Name = "lblWEB_SERVICE_ID"
        Me.lblWEB_SERVICE_ID.Size = New System.Drawing.Size(116, 13)
        Me.lblWEB_SERVICE_ID.TabIndex = 9
        Me.lblWEB_SERVICE_ID.Text = "Company Web Service"
        '
        'txtCompany_ID
        '
        Me.txtCompany_ID.Decimals = 0
        Me.txtCompany_ID.Enabled = False
        Me.txtCompany_ID.Location = New System.Drawing.Point(478, 36)
        Me.txtCompany_ID.Name = "txtCompany_ID"
        Me.txtCompany_ID.Negatives = True
        Me.txtCompany_ID.Size = New System.Drawing.Size(100, 20)
        Me.txtCompany_ID.TabIndex = 10
        Me.txtCompany_ID.TextBoxState = GarraRia.HRGlobalVariables.DrarovikTextBoxState.Invalid
        Me.txtCompany_ID.UpperCase = False
        Me.txtCompany_ID.Visible = False
        '
        'frmCompanyMaint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(597, 164)
        Me.Controls.Add(Me.txtCompany_ID)
        Me.Controls.Add(Me.txtWEB_SERVICE_ID)
        Me.Controls.Add(Me.lblWEB_SERVICE_ID)
        Me.Controls.Add(Me.cmdReleaseLocks)
        Me.Controls.Add(Me.cboMAP_TO_COMPANY_ID)
        Me.Controls.Add(Me.txtDESCRIPTION)
        Me.Controls.Add(Me.txtVARIATION_ID)
        Me.Controls.Add(Me.lblDynCompany)
        Me.Controls.Add(Me.lblCompanyName)
        Me.Controls.Add(Me.lblCompanyId)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompanyMaint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Company Maintenance"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblCompanyId As System.Windows.Forms.Label
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents lblDynCompany As System.Windows.Forms.Label
    Friend WithEvents txtVARIATION_ID As System.Windows.Forms.TextBox
    Friend WithEvents txtDESCRIPTION As System.Windows.Forms.TextBox
    Friend WithEvents cboMAP_TO_COMPANY_ID As System.Windows.Forms.ComboBox
    Friend WithEvents cmdReleaseLocks As System.Windows.Forms.Button
    Friend WithEvents txtWEB_SERVICE_ID As System.Windows.Forms.TextBox
    Friend WithEvents lblWEB_SERVICE_ID As System.Windows.Forms.Label
    Friend WithEvents txtCompany_ID As GarraRia.DrarovikTextBox
End Class
