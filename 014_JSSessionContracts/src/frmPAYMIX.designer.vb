<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPAYMIX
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
        Me.lblCOURSE_ID = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.lblSUBJECT_ID = New System.Windows.Forms.Label()
        Me.txtGEN_CODE = New System.Windows.Forms.TextBox()
        Me.lblGEN_CODE = New System.Windows.Forms.Label()
        Me.cmdGenBrowse = New System.Windows.Forms.Button()
        Me.txtGLDescription = New System.Windows.Forms.TextBox()
        Me.txtDESCRIPTION = New System.Windows.Forms.TextBox()
        Me.lblDESCRIPTION = New System.Windows.Forms.Label()
        Me.lblPAYROLL_ID = New System.Windows.Forms.Label()
        Me.txtYEAR_ID = New System.Windows.Forms.TextBox()
        Me.lblYEAR_ID = New System.Windows.Forms.Label()
        Me.txtPAYROLL_ID = New GarraRia.DrarovikXref()
        Me.txtSUBJECT_ID = New GarraRia.DrarovikXref()
        Me.txtCOURSE_ID = New GarraRia.DrarovikXref()
        Me.SuspendLayout()
        '
        'lblCOURSE_ID
        '
        Me.lblCOURSE_ID.AutoSize = True
        Me.lblCOURSE_ID.Location = New System.Drawing.Point(19, 28)
        Me.lblCOURSE_ID.Name = "lblCOURSE_ID"
        Me.lblCOURSE_ID.Size = New System.Drawing.Size(41, 13)
        Me.lblCOURSE_ID.TabIndex = 55
        Me.lblCOURSE_ID.Tag = "PAYMIX"
        Me.lblCOURSE_ID.Text = "Course"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(426, 228)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(70, 25)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(350, 228)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(70, 25)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'lblSUBJECT_ID
        '
        Me.lblSUBJECT_ID.AutoSize = True
        Me.lblSUBJECT_ID.Location = New System.Drawing.Point(19, 58)
        Me.lblSUBJECT_ID.Name = "lblSUBJECT_ID"
        Me.lblSUBJECT_ID.Size = New System.Drawing.Size(43, 13)
        Me.lblSUBJECT_ID.TabIndex = 69
        Me.lblSUBJECT_ID.Tag = "PAYMIX"
        Me.lblSUBJECT_ID.Text = "Subject"
        '
        'txtGEN_CODE
        '
        Me.txtGEN_CODE.Location = New System.Drawing.Point(134, 142)
        Me.txtGEN_CODE.MaxLength = 50
        Me.txtGEN_CODE.Name = "txtGEN_CODE"
        Me.txtGEN_CODE.Size = New System.Drawing.Size(186, 21)
        Me.txtGEN_CODE.TabIndex = 4
        Me.txtGEN_CODE.Tag = "PAYMIX"
        '
        'lblGEN_CODE
        '
        Me.lblGEN_CODE.AutoSize = True
        Me.lblGEN_CODE.Location = New System.Drawing.Point(19, 145)
        Me.lblGEN_CODE.Name = "lblGEN_CODE"
        Me.lblGEN_CODE.Size = New System.Drawing.Size(55, 13)
        Me.lblGEN_CODE.TabIndex = 71
        Me.lblGEN_CODE.Tag = "PAYMIX"
        Me.lblGEN_CODE.Text = "GEN Code"
        '
        'cmdGenBrowse
        '
        Me.cmdGenBrowse.Location = New System.Drawing.Point(326, 142)
        Me.cmdGenBrowse.Name = "cmdGenBrowse"
        Me.cmdGenBrowse.Size = New System.Drawing.Size(31, 22)
        Me.cmdGenBrowse.TabIndex = 5
        Me.cmdGenBrowse.Text = "..."
        Me.cmdGenBrowse.UseVisualStyleBackColor = True
        '
        'txtGLDescription
        '
        Me.txtGLDescription.Enabled = False
        Me.txtGLDescription.Location = New System.Drawing.Point(134, 169)
        Me.txtGLDescription.MaxLength = 10
        Me.txtGLDescription.Name = "txtGLDescription"
        Me.txtGLDescription.Size = New System.Drawing.Size(362, 21)
        Me.txtGLDescription.TabIndex = 6
        Me.txtGLDescription.Tag = "P11EXPBEN"
        '
        'txtDESCRIPTION
        '
        Me.txtDESCRIPTION.Location = New System.Drawing.Point(134, 84)
        Me.txtDESCRIPTION.MaxLength = 80
        Me.txtDESCRIPTION.Name = "txtDESCRIPTION"
        Me.txtDESCRIPTION.Size = New System.Drawing.Size(254, 21)
        Me.txtDESCRIPTION.TabIndex = 2
        Me.txtDESCRIPTION.Tag = "PAYMIX"
        '
        'lblDESCRIPTION
        '
        Me.lblDESCRIPTION.AutoSize = True
        Me.lblDESCRIPTION.Location = New System.Drawing.Point(19, 87)
        Me.lblDESCRIPTION.Name = "lblDESCRIPTION"
        Me.lblDESCRIPTION.Size = New System.Drawing.Size(60, 13)
        Me.lblDESCRIPTION.TabIndex = 75
        Me.lblDESCRIPTION.Tag = "PAYMIX"
        Me.lblDESCRIPTION.Text = "Description"
        '
        'lblPAYROLL_ID
        '
        Me.lblPAYROLL_ID.AutoSize = True
        Me.lblPAYROLL_ID.Location = New System.Drawing.Point(19, 115)
        Me.lblPAYROLL_ID.Name = "lblPAYROLL_ID"
        Me.lblPAYROLL_ID.Size = New System.Drawing.Size(67, 13)
        Me.lblPAYROLL_ID.TabIndex = 77
        Me.lblPAYROLL_ID.Tag = "PAYMIX"
        Me.lblPAYROLL_ID.Text = "Payroll Code"
        '
        'txtYEAR_ID
        '
        Me.txtYEAR_ID.Location = New System.Drawing.Point(134, 196)
        Me.txtYEAR_ID.MaxLength = 5
        Me.txtYEAR_ID.Name = "txtYEAR_ID"
        Me.txtYEAR_ID.Size = New System.Drawing.Size(41, 21)
        Me.txtYEAR_ID.TabIndex = 7
        Me.txtYEAR_ID.Tag = "PAYMIX"
        '
        'lblYEAR_ID
        '
        Me.lblYEAR_ID.AutoSize = True
        Me.lblYEAR_ID.Location = New System.Drawing.Point(19, 199)
        Me.lblYEAR_ID.Name = "lblYEAR_ID"
        Me.lblYEAR_ID.Size = New System.Drawing.Size(29, 13)
        Me.lblYEAR_ID.TabIndex = 79
        Me.lblYEAR_ID.Tag = "PAYMIX"
        Me.lblYEAR_ID.Text = "Year"
        '
        'txtPAYROLL_ID
        '
        Me.txtPAYROLL_ID.AutoSize = True
        Me.txtPAYROLL_ID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPAYROLL_ID.Entity = "P11EXPBEN"
        Me.txtPAYROLL_ID.Field = "PAYROLL_ID"
        Me.txtPAYROLL_ID.IgnoreLeavers = False
        Me.txtPAYROLL_ID.Location = New System.Drawing.Point(134, 111)
        Me.txtPAYROLL_ID.Mode = Nothing
        Me.txtPAYROLL_ID.Name = "txtPAYROLL_ID"
        Me.txtPAYROLL_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtPAYROLL_ID.TabIndex = 3
        Me.txtPAYROLL_ID.Tag = "PAYMIX"
        Me.txtPAYROLL_ID.Where = Nothing
        Me.txtPAYROLL_ID.XRef = "PAYPAYDED"
        '
        'txtSUBJECT_ID
        '
        Me.txtSUBJECT_ID.AutoSize = True
        Me.txtSUBJECT_ID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSUBJECT_ID.Entity = "PAYMIX"
        Me.txtSUBJECT_ID.Field = "SUBJECT_ID"
        Me.txtSUBJECT_ID.IgnoreLeavers = False
        Me.txtSUBJECT_ID.Location = New System.Drawing.Point(134, 54)
        Me.txtSUBJECT_ID.Mode = Nothing
        Me.txtSUBJECT_ID.Name = "txtSUBJECT_ID"
        Me.txtSUBJECT_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtSUBJECT_ID.TabIndex = 1
        Me.txtSUBJECT_ID.Tag = "PAYMIX"
        Me.txtSUBJECT_ID.Where = Nothing
        Me.txtSUBJECT_ID.XRef = "PAYSUBJECT"
        '
        'txtCOURSE_ID
        '
        Me.txtCOURSE_ID.AutoSize = True
        Me.txtCOURSE_ID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCOURSE_ID.Entity = "PAYMIX"
        Me.txtCOURSE_ID.Field = "COURSE_ID"
        Me.txtCOURSE_ID.IgnoreLeavers = False
        Me.txtCOURSE_ID.Location = New System.Drawing.Point(134, 24)
        Me.txtCOURSE_ID.Mode = Nothing
        Me.txtCOURSE_ID.Name = "txtCOURSE_ID"
        Me.txtCOURSE_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtCOURSE_ID.TabIndex = 0
        Me.txtCOURSE_ID.Tag = "PAYMIX"
        Me.txtCOURSE_ID.Where = Nothing
        Me.txtCOURSE_ID.XRef = "PAYCOURSE"
        '
        'frmPAYMIX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(514, 276)
        Me.Controls.Add(Me.txtYEAR_ID)
        Me.Controls.Add(Me.lblYEAR_ID)
        Me.Controls.Add(Me.txtPAYROLL_ID)
        Me.Controls.Add(Me.lblPAYROLL_ID)
        Me.Controls.Add(Me.txtDESCRIPTION)
        Me.Controls.Add(Me.lblDESCRIPTION)
        Me.Controls.Add(Me.txtGLDescription)
        Me.Controls.Add(Me.cmdGenBrowse)
        Me.Controls.Add(Me.txtGEN_CODE)
        Me.Controls.Add(Me.lblGEN_CODE)
        Me.Controls.Add(Me.txtSUBJECT_ID)
        Me.Controls.Add(Me.lblSUBJECT_ID)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtCOURSE_ID)
        Me.Controls.Add(Me.lblCOURSE_ID)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPAYMIX"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Other Defaults"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtCOURSE_ID As GarraRia.DrarovikXref
    Friend WithEvents lblCOURSE_ID As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtSUBJECT_ID As GarraRia.DrarovikXref
    Friend WithEvents lblSUBJECT_ID As System.Windows.Forms.Label
    Friend WithEvents txtGEN_CODE As System.Windows.Forms.TextBox
    Friend WithEvents lblGEN_CODE As System.Windows.Forms.Label
    Friend WithEvents cmdGenBrowse As System.Windows.Forms.Button
    Friend WithEvents txtGLDescription As System.Windows.Forms.TextBox
    Public WithEvents txtDESCRIPTION As System.Windows.Forms.TextBox
    Friend WithEvents lblDESCRIPTION As System.Windows.Forms.Label
    Friend WithEvents txtPAYROLL_ID As GarraRia.DrarovikXref
    Friend WithEvents lblPAYROLL_ID As System.Windows.Forms.Label
    Friend WithEvents txtYEAR_ID As System.Windows.Forms.TextBox
    Friend WithEvents lblYEAR_ID As System.Windows.Forms.Label
End Class
