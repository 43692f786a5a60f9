<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAttachmentsEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAttachmentsEdit))
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Close = New System.Windows.Forms.Button()
        Me.chkWindowsAppOnly = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDocumentName = New System.Windows.Forms.TextBox()
        Me.lblCompanyDocCat = New System.Windows.Forms.Label()
        Me.cboCompanyDocCat = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        resources.ApplyResources(Me.cmdSave, "cmdSave")
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Close
        '
        resources.ApplyResources(Me.Close, "Close")
        Me.Close.Name = "Close"
        Me.Close.UseVisualStyleBackColor = True
        '
        'chkWindowsAppOnly
        '
        resources.ApplyResources(Me.chkWindowsAppOnly, "chkWindowsAppOnly")
        Me.chkWindowsAppOnly.Name = "chkWindowsAppOnly"
        Me.chkWindowsAppOnly.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtDocumentName
        '
        resources.ApplyResources(Me.txtDocumentName, "txtDocumentName")
        Me.txtDocumentName.Name = "txtDocumentName"
        '
        'lblCompanyDocCat
        '
        resources.ApplyResources(Me.lblCompanyDocCat, "lblCompanyDocCat")
        Me.lblCompanyDocCat.Name = "lblCompanyDocCat"
        '
        'cboCompanyDocCat
        '
        Me.cboCompanyDocCat.FormattingEnabled = True
        resources.ApplyResources(Me.cboCompanyDocCat, "cboCompanyDocCat")
        Me.cboCompanyDocCat.Name = "cboCompanyDocCat"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'frmAttachmentsEdit
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboCompanyDocCat)
        Me.Controls.Add(Me.lblCompanyDocCat)
        Me.Controls.Add(Me.txtDocumentName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkWindowsAppOnly)
        Me.Controls.Add(Me.Close)
        Me.Controls.Add(Me.cmdSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmAttachmentsEdit"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdSave As Button
    Friend WithEvents Close As Button
    Friend WithEvents chkWindowsAppOnly As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtDocumentName As TextBox
    Friend WithEvents lblCompanyDocCat As Label
    Friend WithEvents cboCompanyDocCat As ComboBox
    Friend WithEvents Label2 As Label
End Class
