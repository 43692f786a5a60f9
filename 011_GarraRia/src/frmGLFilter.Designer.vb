<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLFilter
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
        Me.grpCriteria = New System.Windows.Forms.GroupBox()
        Me.cmdImport = New System.Windows.Forms.Button()
        Me.Clear = New System.Windows.Forms.Button()
        Me.cmdCLOSE = New System.Windows.Forms.Button()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdAmend = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdView = New System.Windows.Forms.Button()
        Me.lblUSER_ID = New System.Windows.Forms.Label()
        Me.txtUSER_ID = New DrarovikXref()
        Me.gexMain = New Janus.Windows.GridEX.GridEX()
        Me.grpCriteria.SuspendLayout()
        CType(Me.gexMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpCriteria
        '
        Me.grpCriteria.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpCriteria.Controls.Add(Me.cmdImport)
        Me.grpCriteria.Controls.Add(Me.Clear)
        Me.grpCriteria.Controls.Add(Me.cmdCLOSE)
        Me.grpCriteria.Controls.Add(Me.cmdNew)
        Me.grpCriteria.Controls.Add(Me.cmdAmend)
        Me.grpCriteria.Controls.Add(Me.cmdDelete)
        Me.grpCriteria.Controls.Add(Me.cmdView)
        Me.grpCriteria.Controls.Add(Me.lblUSER_ID)
        Me.grpCriteria.Controls.Add(Me.txtUSER_ID)
        Me.grpCriteria.Location = New System.Drawing.Point(12, 5)
        Me.grpCriteria.Name = "grpCriteria"
        Me.grpCriteria.Size = New System.Drawing.Size(575, 111)
        Me.grpCriteria.TabIndex = 0
        Me.grpCriteria.TabStop = False
        Me.grpCriteria.Text = "Criteria"
        '
        'cmdImport
        '
        Me.cmdImport.Location = New System.Drawing.Point(401, 69)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(70, 25)
        Me.cmdImport.TabIndex = 6
        Me.cmdImport.Text = "&Import"
        Me.cmdImport.UseVisualStyleBackColor = True
        '
        'Clear
        '
        Me.Clear.Location = New System.Drawing.Point(325, 69)
        Me.Clear.Name = "Clear"
        Me.Clear.Size = New System.Drawing.Size(70, 25)
        Me.Clear.TabIndex = 5
        Me.Clear.Text = "C&lear"
        Me.Clear.UseVisualStyleBackColor = True
        '
        'cmdCLOSE
        '
        Me.cmdCLOSE.Location = New System.Drawing.Point(477, 69)
        Me.cmdCLOSE.Name = "cmdCLOSE"
        Me.cmdCLOSE.Size = New System.Drawing.Size(70, 25)
        Me.cmdCLOSE.TabIndex = 7
        Me.cmdCLOSE.Text = "&Close"
        Me.cmdCLOSE.UseVisualStyleBackColor = True
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(21, 69)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(70, 25)
        Me.cmdNew.TabIndex = 1
        Me.cmdNew.Text = "&New"
        '
        'cmdAmend
        '
        Me.cmdAmend.Location = New System.Drawing.Point(97, 69)
        Me.cmdAmend.Name = "cmdAmend"
        Me.cmdAmend.Size = New System.Drawing.Size(70, 25)
        Me.cmdAmend.TabIndex = 2
        Me.cmdAmend.Text = "&Edit"
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(249, 69)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(70, 25)
        Me.cmdDelete.TabIndex = 4
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdView
        '
        Me.cmdView.Location = New System.Drawing.Point(173, 69)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(70, 25)
        Me.cmdView.TabIndex = 3
        Me.cmdView.Text = "&View"
        '
        'lblUSER_ID
        '
        Me.lblUSER_ID.AutoSize = True
        Me.lblUSER_ID.Location = New System.Drawing.Point(18, 31)
        Me.lblUSER_ID.Name = "lblUSER_ID"
        Me.lblUSER_ID.Size = New System.Drawing.Size(29, 13)
        Me.lblUSER_ID.TabIndex = 27
        Me.lblUSER_ID.Tag = "PAYAUDHED"
        Me.lblUSER_ID.Text = "User"
        '
        'txtUSER_ID
        '
        Me.txtUSER_ID.AutoSize = True
        Me.txtUSER_ID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUSER_ID.Enabled = False
        Me.txtUSER_ID.Entity = "PAYAUDHED"
        Me.txtUSER_ID.Field = "USER_ID"
        Me.txtUSER_ID.IgnoreLeavers = False
        Me.txtUSER_ID.Location = New System.Drawing.Point(85, 28)
        Me.txtUSER_ID.Mode = Nothing
        Me.txtUSER_ID.Name = "txtUSER_ID"
        Me.txtUSER_ID.Size = New System.Drawing.Size(364, 24)
        Me.txtUSER_ID.TabIndex = 0
        Me.txtUSER_ID.Tag = "PAYAUDHED"
        Me.txtUSER_ID.Where = Nothing
        Me.txtUSER_ID.XRef = "ADMUSER"
        '
        'gexMain
        '
        Me.gexMain.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.gexMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexMain.Location = New System.Drawing.Point(12, 122)
        Me.gexMain.Name = "gexMain"
        Me.gexMain.Size = New System.Drawing.Size(575, 301)
        Me.gexMain.TabIndex = 0
        Me.gexMain.TabStop = False
        '
        'frmGLFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(599, 429)
        Me.Controls.Add(Me.gexMain)
        Me.Controls.Add(Me.grpCriteria)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLFilter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "General Ledger Filter Enquiry"
        Me.grpCriteria.ResumeLayout(False)
        Me.grpCriteria.PerformLayout()
        CType(Me.gexMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpCriteria As GroupBox
    Friend WithEvents gexMain As Janus.Windows.GridEX.GridEX
    Friend WithEvents txtUSER_ID As DrarovikXref
    Friend WithEvents lblUSER_ID As Label
    Public WithEvents cmdNew As Button
    Public WithEvents cmdAmend As Button
    Public WithEvents cmdDelete As Button
    Public WithEvents cmdView As Button
    Friend WithEvents cmdCLOSE As Button
    Friend WithEvents Clear As Button
    Friend WithEvents cmdImport As Button
End Class
