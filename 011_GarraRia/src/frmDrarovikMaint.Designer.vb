<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDrarovikMaint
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
        Me.ControlGroups = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        CType(Me.ControlGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ControlGroups
        '
        Me.ControlGroups.AnimationEnabled = False
        Me.ControlGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ControlGroups.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.Office2007Toolbox
        Me.ControlGroups.Location = New System.Drawing.Point(0, 0)
        Me.ControlGroups.Name = "ControlGroups"
        Me.ControlGroups.Size = New System.Drawing.Size(750, 507)
        Me.ControlGroups.StyleSetName = "ControlGroups"
        Me.ControlGroups.TabIndex = 2
        '
        'frmDrarovikMaint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(750, 507)
        Me.Controls.Add(Me.ControlGroups)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmDrarovikMaint"
        CType(Me.ControlGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ControlGroups As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
End Class
