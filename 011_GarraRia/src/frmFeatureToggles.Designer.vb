<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFeatureToggles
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
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.grdToggles = New System.Windows.Forms.DataGridView()
        Me.BtnAdd = New System.Windows.Forms.Button()
        Me.btnActivate = New System.Windows.Forms.Button()
        Me.btnDeactivate = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnClearSearch = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnEditToggle = New System.Windows.Forms.Button()
        CType(Me.grdToggles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSearch
        '
        Me.lblSearch.AutoSize = True
        Me.lblSearch.Location = New System.Drawing.Point(29, 51)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(60, 20)
        Me.lblSearch.TabIndex = 0
        Me.lblSearch.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(125, 47)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(253, 26)
        Me.txtSearch.TabIndex = 1
        '
        'grdToggles
        '
        Me.grdToggles.AllowUserToAddRows = False
        Me.grdToggles.AllowUserToDeleteRows = False
        Me.grdToggles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdToggles.Location = New System.Drawing.Point(24, 98)
        Me.grdToggles.Name = "grdToggles"
        Me.grdToggles.ReadOnly = True
        Me.grdToggles.RowHeadersWidth = 62
        Me.grdToggles.RowTemplate.Height = 28
        Me.grdToggles.Size = New System.Drawing.Size(916, 292)
        Me.grdToggles.TabIndex = 2
        '
        'BtnAdd
        '
        Me.BtnAdd.Location = New System.Drawing.Point(627, 41)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(167, 32)
        Me.BtnAdd.TabIndex = 3
        Me.BtnAdd.Text = "Add Feature Toggle"
        Me.BtnAdd.UseVisualStyleBackColor = True
        '
        'btnActivate
        '
        Me.btnActivate.Location = New System.Drawing.Point(673, 420)
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.Size = New System.Drawing.Size(94, 39)
        Me.btnActivate.TabIndex = 4
        Me.btnActivate.Text = "Activate"
        Me.btnActivate.UseVisualStyleBackColor = True
        '
        'btnDeactivate
        '
        Me.btnDeactivate.Location = New System.Drawing.Point(804, 420)
        Me.btnDeactivate.Name = "btnDeactivate"
        Me.btnDeactivate.Size = New System.Drawing.Size(121, 39)
        Me.btnDeactivate.TabIndex = 5
        Me.btnDeactivate.Text = "Deactivate"
        Me.btnDeactivate.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(397, 41)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 32)
        Me.btnSearch.TabIndex = 6
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnClearSearch
        '
        Me.btnClearSearch.Location = New System.Drawing.Point(492, 41)
        Me.btnClearSearch.Name = "btnClearSearch"
        Me.btnClearSearch.Size = New System.Drawing.Size(119, 32)
        Me.btnClearSearch.TabIndex = 7
        Me.btnClearSearch.Text = "Clear Search"
        Me.btnClearSearch.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(29, 429)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 20)
        Me.lblStatus.TabIndex = 8
        '
        'btnEditToggle
        '
        Me.btnEditToggle.Location = New System.Drawing.Point(811, 41)
        Me.btnEditToggle.Name = "btnEditToggle"
        Me.btnEditToggle.Size = New System.Drawing.Size(167, 32)
        Me.btnEditToggle.TabIndex = 9
        Me.btnEditToggle.Text = "Edit Feature Toggle"
        Me.btnEditToggle.UseVisualStyleBackColor = True
        '
        'frmFeatureToggles
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(992, 487)
        Me.Controls.Add(Me.btnEditToggle)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnClearSearch)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.btnDeactivate)
        Me.Controls.Add(Me.btnActivate)
        Me.Controls.Add(Me.BtnAdd)
        Me.Controls.Add(Me.grdToggles)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.lblSearch)
        Me.Name = "frmFeatureToggles"
        Me.Text = "frmFeatureToggles"
        CType(Me.grdToggles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblSearch As Label
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents grdToggles As DataGridView
    Friend WithEvents BtnAdd As Button
    Friend WithEvents btnActivate As Button
    Friend WithEvents btnDeactivate As Button
    Friend WithEvents btnSearch As Button
    Friend WithEvents btnClearSearch As Button
    Friend WithEvents lblStatus As Label
    Friend WithEvents btnEditToggle As Button
End Class
