<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdvancedQueryOptions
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
        Me.chkboxAccessByAll = New System.Windows.Forms.CheckBox()
        Me.cboQueryType = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkboxDataItemAccess = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtQueryDisplay = New System.Windows.Forms.TextBox()
        Me.btnSubmit = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtCodeID = New System.Windows.Forms.TextBox()
        Me.txtEntity = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ChkEnt = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chkboxAccessByAll
        '
        Me.chkboxAccessByAll.AutoSize = True
        Me.chkboxAccessByAll.Location = New System.Drawing.Point(240, 66)
        Me.chkboxAccessByAll.Name = "chkboxAccessByAll"
        Me.chkboxAccessByAll.Size = New System.Drawing.Size(138, 17)
        Me.chkboxAccessByAll.TabIndex = 0
        Me.chkboxAccessByAll.Text = "Accessible by all users?"
        Me.chkboxAccessByAll.UseVisualStyleBackColor = True
        '
        'cboQueryType
        '
        Me.cboQueryType.FormattingEnabled = True
        Me.cboQueryType.Location = New System.Drawing.Point(8, 90)
        Me.cboQueryType.Name = "cboQueryType"
        Me.cboQueryType.Size = New System.Drawing.Size(151, 21)
        Me.cboQueryType.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Query type?"
        '
        'chkboxDataItemAccess
        '
        Me.chkboxDataItemAccess.AutoSize = True
        Me.chkboxDataItemAccess.Location = New System.Drawing.Point(240, 97)
        Me.chkboxDataItemAccess.Name = "chkboxDataItemAccess"
        Me.chkboxDataItemAccess.Size = New System.Drawing.Size(145, 17)
        Me.chkboxDataItemAccess.TabIndex = 3
        Me.chkboxDataItemAccess.Text = "Apply Data Item Access?"
        Me.chkboxDataItemAccess.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(183, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Showing advanced query options for:"
        '
        'txtQueryDisplay
        '
        Me.txtQueryDisplay.Enabled = False
        Me.txtQueryDisplay.Location = New System.Drawing.Point(8, 29)
        Me.txtQueryDisplay.Name = "txtQueryDisplay"
        Me.txtQueryDisplay.Size = New System.Drawing.Size(370, 20)
        Me.txtQueryDisplay.TabIndex = 5
        '
        'btnSubmit
        '
        Me.btnSubmit.Location = New System.Drawing.Point(201, 135)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(93, 30)
        Me.btnSubmit.TabIndex = 6
        Me.btnSubmit.Text = "Save"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(302, 135)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(93, 30)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'txtCodeID
        '
        Me.txtCodeID.Enabled = False
        Me.txtCodeID.Location = New System.Drawing.Point(387, 2)
        Me.txtCodeID.Name = "txtCodeID"
        Me.txtCodeID.Size = New System.Drawing.Size(8, 20)
        Me.txtCodeID.TabIndex = 8
        Me.txtCodeID.Visible = False
        '
        'txtEntity
        '
        Me.txtEntity.Enabled = False
        Me.txtEntity.Location = New System.Drawing.Point(8, 145)
        Me.txtEntity.Name = "txtEntity"
        Me.txtEntity.Size = New System.Drawing.Size(151, 20)
        Me.txtEntity.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 124)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Main Table"
        '
        'ChkEnt
        '
        Me.ChkEnt.AutoSize = True
        Me.ChkEnt.Location = New System.Drawing.Point(71, 123)
        Me.ChkEnt.Name = "ChkEnt"
        Me.ChkEnt.Size = New System.Drawing.Size(50, 17)
        Me.ChkEnt.TabIndex = 11
        Me.ChkEnt.Text = "Edit?"
        Me.ChkEnt.UseVisualStyleBackColor = True
        '
        'frmAdvancedQueryOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(407, 175)
        Me.Controls.Add(Me.ChkEnt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtEntity)
        Me.Controls.Add(Me.txtCodeID)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.txtQueryDisplay)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkboxDataItemAccess)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboQueryType)
        Me.Controls.Add(Me.chkboxAccessByAll)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmAdvancedQueryOptions"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Advanced Query Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkboxAccessByAll As CheckBox
    Friend WithEvents cboQueryType As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents chkboxDataItemAccess As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtQueryDisplay As TextBox
    Friend WithEvents btnSubmit As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents txtCodeID As TextBox
    Friend WithEvents txtEntity As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ChkEnt As CheckBox
End Class
