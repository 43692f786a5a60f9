<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFEWReportCreation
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
        Me.pnlPayOrgs = New System.Windows.Forms.Panel()
        Me.txtFileName = New System.Windows.Forms.Label()
        Me.txtUkPrn = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtFileLocation = New System.Windows.Forms.TextBox()
        Me.lblFileSavedLocation = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSerialNo = New System.Windows.Forms.TextBox()
        Me.lblSerialNo = New System.Windows.Forms.Label()
        Me.txtReleaseNo = New System.Windows.Forms.TextBox()
        Me.lblReleaseNo = New System.Windows.Forms.Label()
        Me.cmbYears = New System.Windows.Forms.ComboBox()
        Me.txtSoftwarePackage = New System.Windows.Forms.TextBox()
        Me.lblReferenceId = New System.Windows.Forms.Label()
        Me.lblRespUserId = New System.Windows.Forms.Label()
        Me.txtSoftwareSupplier = New System.Windows.Forms.TextBox()
        Me.lblTemplateId = New System.Windows.Forms.Label()
        Me.lblCompanyId = New System.Windows.Forms.Label()
        Me.txtProtectiveMarketing = New System.Windows.Forms.TextBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblSelfServiceDomain = New System.Windows.Forms.Label()
        Me.txtCollection = New System.Windows.Forms.TextBox()
        Me.txtFileDate = New System.Windows.Forms.TextBox()
        Me.lblConfigFile = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.ReportFolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.lblError = New System.Windows.Forms.Label()
        Me.lblReportStatus = New System.Windows.Forms.Label()
        Me.pnlPayOrgs.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlPayOrgs
        '
        Me.pnlPayOrgs.Controls.Add(Me.txtFileName)
        Me.pnlPayOrgs.Controls.Add(Me.txtUkPrn)
        Me.pnlPayOrgs.Controls.Add(Me.btnBrowse)
        Me.pnlPayOrgs.Controls.Add(Me.txtFileLocation)
        Me.pnlPayOrgs.Controls.Add(Me.lblFileSavedLocation)
        Me.pnlPayOrgs.Controls.Add(Me.Label1)
        Me.pnlPayOrgs.Controls.Add(Me.txtSerialNo)
        Me.pnlPayOrgs.Controls.Add(Me.lblSerialNo)
        Me.pnlPayOrgs.Controls.Add(Me.txtReleaseNo)
        Me.pnlPayOrgs.Controls.Add(Me.lblReleaseNo)
        Me.pnlPayOrgs.Controls.Add(Me.cmbYears)
        Me.pnlPayOrgs.Controls.Add(Me.txtSoftwarePackage)
        Me.pnlPayOrgs.Controls.Add(Me.lblReferenceId)
        Me.pnlPayOrgs.Controls.Add(Me.lblRespUserId)
        Me.pnlPayOrgs.Controls.Add(Me.txtSoftwareSupplier)
        Me.pnlPayOrgs.Controls.Add(Me.lblTemplateId)
        Me.pnlPayOrgs.Controls.Add(Me.lblCompanyId)
        Me.pnlPayOrgs.Controls.Add(Me.txtProtectiveMarketing)
        Me.pnlPayOrgs.Controls.Add(Me.lblDescription)
        Me.pnlPayOrgs.Controls.Add(Me.lblSelfServiceDomain)
        Me.pnlPayOrgs.Controls.Add(Me.txtCollection)
        Me.pnlPayOrgs.Controls.Add(Me.txtFileDate)
        Me.pnlPayOrgs.Controls.Add(Me.lblConfigFile)
        Me.pnlPayOrgs.Location = New System.Drawing.Point(5, 15)
        Me.pnlPayOrgs.Name = "pnlPayOrgs"
        Me.pnlPayOrgs.Size = New System.Drawing.Size(523, 294)
        Me.pnlPayOrgs.TabIndex = 22
        '
        'txtFileName
        '
        Me.txtFileName.AutoSize = True
        Me.txtFileName.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileName.Location = New System.Drawing.Point(203, 241)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(0, 13)
        Me.txtFileName.TabIndex = 40
        '
        'txtUkPrn
        '
        Me.txtUkPrn.Location = New System.Drawing.Point(201, 106)
        Me.txtUkPrn.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtUkPrn.MaxLength = 8
        Me.txtUkPrn.Name = "txtUkPrn"
        Me.txtUkPrn.Size = New System.Drawing.Size(166, 20)
        Me.txtUkPrn.TabIndex = 39
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(370, 263)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(60, 21)
        Me.btnBrowse.TabIndex = 38
        Me.btnBrowse.Text = "Browse.."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtFileLocation
        '
        Me.txtFileLocation.Location = New System.Drawing.Point(201, 265)
        Me.txtFileLocation.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtFileLocation.Name = "txtFileLocation"
        Me.txtFileLocation.ReadOnly = True
        Me.txtFileLocation.Size = New System.Drawing.Size(166, 20)
        Me.txtFileLocation.TabIndex = 37
        '
        'lblFileSavedLocation
        '
        Me.lblFileSavedLocation.AutoSize = True
        Me.lblFileSavedLocation.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileSavedLocation.Location = New System.Drawing.Point(26, 265)
        Me.lblFileSavedLocation.Name = "lblFileSavedLocation"
        Me.lblFileSavedLocation.Size = New System.Drawing.Size(115, 13)
        Me.lblFileSavedLocation.TabIndex = 36
        Me.lblFileSavedLocation.Text = "Report Saving location"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 241)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "File Name"
        '
        'txtSerialNo
        '
        Me.txtSerialNo.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerialNo.Location = New System.Drawing.Point(201, 213)
        Me.txtSerialNo.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtSerialNo.MaxLength = 4
        Me.txtSerialNo.Name = "txtSerialNo"
        Me.txtSerialNo.Size = New System.Drawing.Size(166, 20)
        Me.txtSerialNo.TabIndex = 33
        Me.txtSerialNo.Text = "01"
        '
        'lblSerialNo
        '
        Me.lblSerialNo.AutoSize = True
        Me.lblSerialNo.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerialNo.Location = New System.Drawing.Point(26, 214)
        Me.lblSerialNo.Name = "lblSerialNo"
        Me.lblSerialNo.Size = New System.Drawing.Size(73, 13)
        Me.lblSerialNo.TabIndex = 32
        Me.lblSerialNo.Text = "Serial Number"
        '
        'txtReleaseNo
        '
        Me.txtReleaseNo.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReleaseNo.Location = New System.Drawing.Point(201, 187)
        Me.txtReleaseNo.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtReleaseNo.MaxLength = 8
        Me.txtReleaseNo.Name = "txtReleaseNo"
        Me.txtReleaseNo.ReadOnly = True
        Me.txtReleaseNo.Size = New System.Drawing.Size(166, 20)
        Me.txtReleaseNo.TabIndex = 31
        Me.txtReleaseNo.Text = "1.0"
        '
        'lblReleaseNo
        '
        Me.lblReleaseNo.AutoSize = True
        Me.lblReleaseNo.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReleaseNo.Location = New System.Drawing.Point(26, 187)
        Me.lblReleaseNo.Name = "lblReleaseNo"
        Me.lblReleaseNo.Size = New System.Drawing.Size(85, 13)
        Me.lblReleaseNo.TabIndex = 30
        Me.lblReleaseNo.Text = "Release Number"
        '
        'cmbYears
        '
        Me.cmbYears.FormattingEnabled = True
        Me.cmbYears.Location = New System.Drawing.Point(201, 34)
        Me.cmbYears.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.cmbYears.Name = "cmbYears"
        Me.cmbYears.Size = New System.Drawing.Size(166, 21)
        Me.cmbYears.TabIndex = 28
        '
        'txtSoftwarePackage
        '
        Me.txtSoftwarePackage.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSoftwarePackage.Location = New System.Drawing.Point(201, 160)
        Me.txtSoftwarePackage.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.txtSoftwarePackage.MaxLength = 8
        Me.txtSoftwarePackage.Name = "txtSoftwarePackage"
        Me.txtSoftwarePackage.ReadOnly = True
        Me.txtSoftwarePackage.Size = New System.Drawing.Size(166, 20)
        Me.txtSoftwarePackage.TabIndex = 27
        Me.txtSoftwarePackage.Text = "Catalyst"
        '
        'lblReferenceId
        '
        Me.lblReferenceId.AutoSize = True
        Me.lblReferenceId.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferenceId.Location = New System.Drawing.Point(26, 36)
        Me.lblReferenceId.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblReferenceId.Name = "lblReferenceId"
        Me.lblReferenceId.Size = New System.Drawing.Size(91, 13)
        Me.lblReferenceId.TabIndex = 25
        Me.lblReferenceId.Text = "Year of Collection"
        '
        'lblRespUserId
        '
        Me.lblRespUserId.AutoSize = True
        Me.lblRespUserId.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRespUserId.Location = New System.Drawing.Point(26, 160)
        Me.lblRespUserId.Name = "lblRespUserId"
        Me.lblRespUserId.Size = New System.Drawing.Size(94, 13)
        Me.lblRespUserId.TabIndex = 10
        Me.lblRespUserId.Text = "Software Package"
        '
        'txtSoftwareSupplier
        '
        Me.txtSoftwareSupplier.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSoftwareSupplier.Location = New System.Drawing.Point(201, 133)
        Me.txtSoftwareSupplier.MaxLength = 10
        Me.txtSoftwareSupplier.Name = "txtSoftwareSupplier"
        Me.txtSoftwareSupplier.ReadOnly = True
        Me.txtSoftwareSupplier.Size = New System.Drawing.Size(166, 20)
        Me.txtSoftwareSupplier.TabIndex = 6
        Me.txtSoftwareSupplier.Text = "Fabrikam"
        '
        'lblTemplateId
        '
        Me.lblTemplateId.AutoSize = True
        Me.lblTemplateId.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTemplateId.Location = New System.Drawing.Point(26, 135)
        Me.lblTemplateId.Name = "lblTemplateId"
        Me.lblTemplateId.Size = New System.Drawing.Size(92, 13)
        Me.lblTemplateId.TabIndex = 8
        Me.lblTemplateId.Text = "Software Supplier"
        '
        'lblCompanyId
        '
        Me.lblCompanyId.AutoSize = True
        Me.lblCompanyId.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompanyId.Location = New System.Drawing.Point(26, 110)
        Me.lblCompanyId.Name = "lblCompanyId"
        Me.lblCompanyId.Size = New System.Drawing.Size(43, 13)
        Me.lblCompanyId.TabIndex = 6
        Me.lblCompanyId.Text = "UK PRN"
        '
        'txtProtectiveMarketing
        '
        Me.txtProtectiveMarketing.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProtectiveMarketing.Location = New System.Drawing.Point(201, 83)
        Me.txtProtectiveMarketing.MaxLength = 50
        Me.txtProtectiveMarketing.Name = "txtProtectiveMarketing"
        Me.txtProtectiveMarketing.ReadOnly = True
        Me.txtProtectiveMarketing.Size = New System.Drawing.Size(166, 20)
        Me.txtProtectiveMarketing.TabIndex = 4
        Me.txtProtectiveMarketing.Text = "OFFICIAL-SENSITIVE-Personal"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(26, 11)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(53, 13)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "Collection"
        '
        'lblSelfServiceDomain
        '
        Me.lblSelfServiceDomain.AutoSize = True
        Me.lblSelfServiceDomain.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelfServiceDomain.Location = New System.Drawing.Point(26, 89)
        Me.lblSelfServiceDomain.Name = "lblSelfServiceDomain"
        Me.lblSelfServiceDomain.Size = New System.Drawing.Size(106, 13)
        Me.lblSelfServiceDomain.TabIndex = 4
        Me.lblSelfServiceDomain.Text = "Protective marketing"
        '
        'txtCollection
        '
        Me.txtCollection.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCollection.Location = New System.Drawing.Point(201, 10)
        Me.txtCollection.MaxLength = 100
        Me.txtCollection.Name = "txtCollection"
        Me.txtCollection.ReadOnly = True
        Me.txtCollection.Size = New System.Drawing.Size(166, 20)
        Me.txtCollection.TabIndex = 1
        Me.txtCollection.Text = "FEW"
        '
        'txtFileDate
        '
        Me.txtFileDate.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileDate.Location = New System.Drawing.Point(201, 59)
        Me.txtFileDate.MaxLength = 500
        Me.txtFileDate.Name = "txtFileDate"
        Me.txtFileDate.ReadOnly = True
        Me.txtFileDate.Size = New System.Drawing.Size(166, 20)
        Me.txtFileDate.TabIndex = 3
        '
        'lblConfigFile
        '
        Me.lblConfigFile.AutoSize = True
        Me.lblConfigFile.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfigFile.Location = New System.Drawing.Point(26, 61)
        Me.lblConfigFile.Name = "lblConfigFile"
        Me.lblConfigFile.Size = New System.Drawing.Size(93, 13)
        Me.lblConfigFile.TabIndex = 2
        Me.lblConfigFile.Text = "File Creation Date"
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(414, 332)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 36)
        Me.btnClose.TabIndex = 30
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(301, 332)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(108, 36)
        Me.cmdOK.TabIndex = 28
        Me.cmdOK.Text = "Generate XML Report"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'lblError
        '
        Me.lblError.AutoSize = True
        Me.lblError.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.ForeColor = System.Drawing.Color.Red
        Me.lblError.Location = New System.Drawing.Point(31, 320)
        Me.lblError.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(0, 13)
        Me.lblError.TabIndex = 31
        '
        'lblReportStatus
        '
        Me.lblReportStatus.AutoSize = True
        Me.lblReportStatus.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportStatus.Location = New System.Drawing.Point(31, 314)
        Me.lblReportStatus.Name = "lblReportStatus"
        Me.lblReportStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblReportStatus.TabIndex = 37
        '
        'frmFEWReportCreation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(548, 381)
        Me.Controls.Add(Me.lblReportStatus)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.pnlPayOrgs)
        Me.Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
        Me.Name = "frmFEWReportCreation"
        Me.Text = "frmFEWReportCreation"
        Me.pnlPayOrgs.ResumeLayout(False)
        Me.pnlPayOrgs.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlPayOrgs As System.Windows.Forms.Panel
    Friend WithEvents txtSoftwarePackage As System.Windows.Forms.TextBox
    Friend WithEvents lblReferenceId As System.Windows.Forms.Label
    Friend WithEvents lblRespUserId As System.Windows.Forms.Label
    Friend WithEvents txtSoftwareSupplier As System.Windows.Forms.TextBox
    Friend WithEvents lblTemplateId As System.Windows.Forms.Label
    Friend WithEvents lblCompanyId As System.Windows.Forms.Label
    Friend WithEvents txtProtectiveMarketing As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblSelfServiceDomain As System.Windows.Forms.Label
    Friend WithEvents txtCollection As System.Windows.Forms.TextBox
    Friend WithEvents txtFileDate As System.Windows.Forms.TextBox
    Friend WithEvents lblConfigFile As System.Windows.Forms.Label
    Friend WithEvents btnClose As Button
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmbYears As ComboBox
    Friend WithEvents txtReleaseNo As TextBox
    Friend WithEvents lblReleaseNo As Label
    Friend WithEvents txtSerialNo As TextBox
    Friend WithEvents lblSerialNo As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents lblFileSavedLocation As Label
    Friend WithEvents ReportFolderBrowserDialog As FolderBrowserDialog
    Friend WithEvents btnBrowse As Button
    Friend WithEvents txtFileLocation As TextBox
    Friend WithEvents lblError As Label
    Friend WithEvents lblReportStatus As Label
    Friend WithEvents txtUkPrn As TextBox
    Friend WithEvents txtFileName As Label
End Class
