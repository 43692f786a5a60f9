<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDashboard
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
        Me.KPI2 = New System.Windows.Forms.ComboBox()
        Me.KPI3 = New System.Windows.Forms.ComboBox()
        Me.KPI4 = New System.Windows.Forms.ComboBox()
        Me.KPI5 = New System.Windows.Forms.ComboBox()
        Me.KPI6 = New System.Windows.Forms.ComboBox()
        Me.KPI7 = New System.Windows.Forms.ComboBox()
        Me.KPI8 = New System.Windows.Forms.ComboBox()
        Me.KPI9 = New System.Windows.Forms.ComboBox()
        Me.KPI10 = New System.Windows.Forms.ComboBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btClose = New System.Windows.Forms.Button()
        Me.KPI1 = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'KPI2
        '
        Me.KPI2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KPI2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KPI2.FormattingEnabled = True
        Me.KPI2.Location = New System.Drawing.Point(12, 36)
        Me.KPI2.Name = "KPI2"
        Me.KPI2.Size = New System.Drawing.Size(285, 21)
        Me.KPI2.TabIndex = 1
        '
        'KPI3
        '
        Me.KPI3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KPI3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KPI3.FormattingEnabled = True
        Me.KPI3.Location = New System.Drawing.Point(12, 63)
        Me.KPI3.Name = "KPI3"
        Me.KPI3.Size = New System.Drawing.Size(285, 21)
        Me.KPI3.TabIndex = 2
        '
        'KPI4
        '
        Me.KPI4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KPI4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KPI4.FormattingEnabled = True
        Me.KPI4.Location = New System.Drawing.Point(12, 90)
        Me.KPI4.Name = "KPI4"
        Me.KPI4.Size = New System.Drawing.Size(285, 21)
        Me.KPI4.TabIndex = 3
        '
        'KPI5
        '
        Me.KPI5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KPI5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KPI5.FormattingEnabled = True
        Me.KPI5.Location = New System.Drawing.Point(12, 117)
        Me.KPI5.Name = "KPI5"
        Me.KPI5.Size = New System.Drawing.Size(285, 21)
        Me.KPI5.TabIndex = 4
        '
        'KPI6
        '
        Me.KPI6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KPI6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KPI6.FormattingEnabled = True
        Me.KPI6.Location = New System.Drawing.Point(12, 144)
        Me.KPI6.Name = "KPI6"
        Me.KPI6.Size = New System.Drawing.Size(285, 21)
        Me.KPI6.TabIndex = 5
        '
        'KPI7
        '
        Me.KPI7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KPI7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KPI7.FormattingEnabled = True
        Me.KPI7.Location = New System.Drawing.Point(12, 171)
        Me.KPI7.Name = "KPI7"
        Me.KPI7.Size = New System.Drawing.Size(285, 21)
        Me.KPI7.TabIndex = 6
        '
        'KPI8
        '
        Me.KPI8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KPI8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KPI8.FormattingEnabled = True
        Me.KPI8.Location = New System.Drawing.Point(12, 198)
        Me.KPI8.Name = "KPI8"
        Me.KPI8.Size = New System.Drawing.Size(285, 21)
        Me.KPI8.TabIndex = 7
        '
        'KPI9
        '
        Me.KPI9.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KPI9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KPI9.FormattingEnabled = True
        Me.KPI9.Location = New System.Drawing.Point(12, 225)
        Me.KPI9.Name = "KPI9"
        Me.KPI9.Size = New System.Drawing.Size(285, 21)
        Me.KPI9.TabIndex = 8
        '
        'KPI10
        '
        Me.KPI10.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KPI10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KPI10.FormattingEnabled = True
        Me.KPI10.Location = New System.Drawing.Point(12, 252)
        Me.KPI10.Name = "KPI10"
        Me.KPI10.Size = New System.Drawing.Size(285, 21)
        Me.KPI10.TabIndex = 9
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(141, 279)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "&Ok"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btClose
        '
        Me.btClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btClose.Location = New System.Drawing.Point(222, 279)
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(75, 23)
        Me.btClose.TabIndex = 11
        Me.btClose.Text = "&Close"
        Me.btClose.UseVisualStyleBackColor = True
        '
        'KPI1
        '
        Me.KPI1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KPI1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KPI1.FormattingEnabled = True
        Me.KPI1.Location = New System.Drawing.Point(12, 9)
        Me.KPI1.Name = "KPI1"
        Me.KPI1.Size = New System.Drawing.Size(285, 21)
        Me.KPI1.TabIndex = 0
        '
        'frmDashboard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(309, 314)
        Me.Controls.Add(Me.KPI1)
        Me.Controls.Add(Me.btClose)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.KPI10)
        Me.Controls.Add(Me.KPI9)
        Me.Controls.Add(Me.KPI8)
        Me.Controls.Add(Me.KPI7)
        Me.Controls.Add(Me.KPI6)
        Me.Controls.Add(Me.KPI5)
        Me.Controls.Add(Me.KPI4)
        Me.Controls.Add(Me.KPI3)
        Me.Controls.Add(Me.KPI2)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(317, 348)
        Me.Name = "frmDashboard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dashboard Items"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents KPI2 As System.Windows.Forms.ComboBox
    Friend WithEvents KPI3 As System.Windows.Forms.ComboBox
    Friend WithEvents KPI4 As System.Windows.Forms.ComboBox
    Friend WithEvents KPI5 As System.Windows.Forms.ComboBox
    Friend WithEvents KPI6 As System.Windows.Forms.ComboBox
    Friend WithEvents KPI7 As System.Windows.Forms.ComboBox
    Friend WithEvents KPI8 As System.Windows.Forms.ComboBox
    Friend WithEvents KPI9 As System.Windows.Forms.ComboBox
    Friend WithEvents KPI10 As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btClose As System.Windows.Forms.Button
    Friend WithEvents KPI1 As System.Windows.Forms.ComboBox
End Class
