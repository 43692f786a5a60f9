<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgress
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
        Me.lblLoading = New System.Windows.Forms.Label()
        Me.Load1 = New System.Windows.Forms.PictureBox()
        Me.Load2 = New System.Windows.Forms.PictureBox()
        Me.Load3 = New System.Windows.Forms.PictureBox()
        Me.Load4 = New System.Windows.Forms.PictureBox()
        Me.Load5 = New System.Windows.Forms.PictureBox()
        CType(Me.Load1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Load2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Load3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Load4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Load5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblLoading
        '
        Me.lblLoading.AutoSize = True
        Me.lblLoading.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoading.Location = New System.Drawing.Point(12, 9)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(60, 13)
        Me.lblLoading.TabIndex = 1
        Me.lblLoading.Text = "Loading...."
        '
        'Load1
        '
        Me.Load1.Location = New System.Drawing.Point(8, 27)
        Me.Load1.Name = "Load1"
        Me.Load1.Size = New System.Drawing.Size(48, 33)
        Me.Load1.TabIndex = 2
        Me.Load1.TabStop = False
        '
        'Load2
        '
        Me.Load2.Location = New System.Drawing.Point(62, 27)
        Me.Load2.Name = "Load2"
        Me.Load2.Size = New System.Drawing.Size(48, 33)
        Me.Load2.TabIndex = 3
        Me.Load2.TabStop = False
        '
        'Load3
        '
        Me.Load3.Location = New System.Drawing.Point(117, 27)
        Me.Load3.Name = "Load3"
        Me.Load3.Size = New System.Drawing.Size(48, 33)
        Me.Load3.TabIndex = 4
        Me.Load3.TabStop = False
        '
        'Load4
        '
        Me.Load4.Location = New System.Drawing.Point(171, 27)
        Me.Load4.Name = "Load4"
        Me.Load4.Size = New System.Drawing.Size(48, 33)
        Me.Load4.TabIndex = 5
        Me.Load4.TabStop = False
        '
        'Load5
        '
        Me.Load5.Location = New System.Drawing.Point(226, 27)
        Me.Load5.Name = "Load5"
        Me.Load5.Size = New System.Drawing.Size(48, 33)
        Me.Load5.TabIndex = 6
        Me.Load5.TabStop = False
        '
        'frmProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(283, 67)
        Me.Controls.Add(Me.Load5)
        Me.Controls.Add(Me.Load4)
        Me.Controls.Add(Me.Load3)
        Me.Controls.Add(Me.Load2)
        Me.Controls.Add(Me.Load1)
        Me.Controls.Add(Me.lblLoading)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmProgress"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmProgress"
        CType(Me.Load1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Load2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Load3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Load4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Load5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents Load1 As System.Windows.Forms.PictureBox
    Friend WithEvents Load2 As System.Windows.Forms.PictureBox
    Friend WithEvents Load3 As System.Windows.Forms.PictureBox
    Friend WithEvents Load4 As System.Windows.Forms.PictureBox
    Friend WithEvents Load5 As System.Windows.Forms.PictureBox
End Class
