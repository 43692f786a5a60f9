<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DrarovikDate
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DrarovikDate))
        Me.txtMask = New System.Windows.Forms.MaskedTextBox()
        Me.btnDateDropDown = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'txtMask
        '
        Me.txtMask.AsciiOnly = True
        Me.txtMask.BeepOnError = True
        Me.txtMask.Location = New System.Drawing.Point(1, 1)
        Me.txtMask.Mask = "00/00/0000"
        Me.txtMask.Name = "txtMask"
        Me.txtMask.Size = New System.Drawing.Size(70, 20)
        Me.txtMask.TabIndex = 0
        Me.txtMask.ValidatingType = GetType(Date)
        '
        'btnDateDropDown
        '
        Me.btnDateDropDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDateDropDown.BackgroundImage = CType(resources.GetObject("btnDateDropDown.BackgroundImage"), System.Drawing.Image)
        Me.btnDateDropDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnDateDropDown.Location = New System.Drawing.Point(70, 0)
        Me.btnDateDropDown.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDateDropDown.Name = "btnDateDropDown"
        Me.btnDateDropDown.Size = New System.Drawing.Size(19, 19)
        Me.btnDateDropDown.TabIndex = 2
        '
        'DrarovikDate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtMask)
        Me.Controls.Add(Me.btnDateDropDown)
        Me.Name = "DrarovikDate"
        Me.Size = New System.Drawing.Size(90, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtMask As System.Windows.Forms.MaskedTextBox
    Friend WithEvents btnDateDropDown As System.Windows.Forms.Panel

End Class
