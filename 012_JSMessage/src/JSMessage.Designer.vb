<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class jsMessage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(jsMessage))
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.imgIcon = New System.Windows.Forms.PictureBox()
        Me.btnControl3 = New System.Windows.Forms.Button()
        Me.btnControl1 = New System.Windows.Forms.Button()
        Me.btnControl2 = New System.Windows.Forms.Button()
        Me.lblContent = New GrowLabel()
        Me.lblHeading = New GrowLabel()
        Me.Panel1.SuspendLayout()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Panel1.Controls.Add(Me.lblHeading)
        Me.Panel1.Controls.Add(Me.imgIcon)
        Me.Panel1.Location = New System.Drawing.Point(1, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(418, 65)
        Me.Panel1.TabIndex = 1
        '
        'imgIcon
        '
        Me.imgIcon.Location = New System.Drawing.Point(11, 10)
        Me.imgIcon.Name = "imgIcon"
        Me.imgIcon.Size = New System.Drawing.Size(57, 39)
        Me.imgIcon.TabIndex = 1
        Me.imgIcon.TabStop = False
        '
        'btnControl3
        '
        Me.btnControl3.Location = New System.Drawing.Point(147, 126)
        Me.btnControl3.Name = "btnControl3"
        Me.btnControl3.Size = New System.Drawing.Size(83, 30)
        Me.btnControl3.TabIndex = 2
        Me.btnControl3.Text = "Button3"
        Me.btnControl3.UseVisualStyleBackColor = True
        '
        'btnControl1
        '
        Me.btnControl1.Location = New System.Drawing.Point(325, 126)
        Me.btnControl1.Name = "btnControl1"
        Me.btnControl1.Size = New System.Drawing.Size(83, 30)
        Me.btnControl1.TabIndex = 3
        Me.btnControl1.Text = "Button1"
        Me.btnControl1.UseVisualStyleBackColor = True
        '
        'btnControl2
        '
        Me.btnControl2.Location = New System.Drawing.Point(236, 126)
        Me.btnControl2.Name = "btnControl2"
        Me.btnControl2.Size = New System.Drawing.Size(83, 30)
        Me.btnControl2.TabIndex = 4
        Me.btnControl2.Text = "Button2"
        Me.btnControl2.UseVisualStyleBackColor = True
        '
        'lblContent
        '
        Me.lblContent.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContent.Location = New System.Drawing.Point(9, 79)
        Me.lblContent.MaximumSize = New System.Drawing.Size(400, 39)
        Me.lblContent.Name = "lblContent"
        Me.lblContent.Size = New System.Drawing.Size(400, 11)
        Me.lblContent.TabIndex = 6
        Me.lblContent.Text = "GrowLabel1"
        '
        'lblHeading
        '
        Me.lblHeading.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.Location = New System.Drawing.Point(74, 19)
        Me.lblHeading.MaximumSize = New System.Drawing.Size(330, 26)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(330, 13)
        Me.lblHeading.TabIndex = 6
        Me.lblHeading.Text = "GrowLabel1"
        '
        'jsMessage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 161)
        Me.Controls.Add(Me.lblContent)
        Me.Controls.Add(Me.btnControl2)
        Me.Controls.Add(Me.btnControl1)
        Me.Controls.Add(Me.btnControl3)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "jsMessage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "jsMessage"
        Me.Panel1.ResumeLayout(False)
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents Panel1 As Panel
    Friend WithEvents imgIcon As PictureBox
    Friend WithEvents btnControl3 As Button
    Friend WithEvents btnControl1 As Button
    Friend WithEvents btnControl2 As Button
    Friend WithEvents lblHeading As GrowLabel
    Friend WithEvents lblContent As GrowLabel
End Class
