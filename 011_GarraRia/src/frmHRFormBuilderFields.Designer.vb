<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmHRFormBuilderFields
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.cmdSingleRemove = New System.Windows.Forms.Button()
        Me.cmdBack = New System.Windows.Forms.Button()
        Me.lstAvailableFields = New System.Windows.Forms.ListBox()
        Me.lstSelectedFields = New System.Windows.Forms.ListBox()
        Me.cmdMultipleRemove = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdMultipleInclude = New System.Windows.Forms.Button()
        Me.cmdSingleInclude = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSelectedFields = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblAvailableFields = New System.Windows.Forms.Label()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdAddHeader = New System.Windows.Forms.Button()
        Me.cmdMoveFieldUp = New System.Windows.Forms.Button()
        Me.cmdMoveFieldDown = New System.Windows.Forms.Button()
        Me.cmdEditFilter = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdSingleRemove
        '
        Me.cmdSingleRemove.Location = New System.Drawing.Point(259, 150)
        Me.cmdSingleRemove.Name = "cmdSingleRemove"
        Me.cmdSingleRemove.Size = New System.Drawing.Size(75, 23)
        Me.cmdSingleRemove.TabIndex = 0
        Me.cmdSingleRemove.Text = "<"
        Me.cmdSingleRemove.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.Location = New System.Drawing.Point(260, 363)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(75, 23)
        Me.cmdBack.TabIndex = 1
        Me.cmdBack.Text = "< Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'lstAvailableFields
        '
        Me.lstAvailableFields.FormattingEnabled = True
        Me.lstAvailableFields.Location = New System.Drawing.Point(12, 48)
        Me.lstAvailableFields.Name = "lstAvailableFields"
        Me.lstAvailableFields.Size = New System.Drawing.Size(220, 251)
        Me.lstAvailableFields.TabIndex = 4
        '
        'lstSelectedFields
        '
        Me.lstSelectedFields.FormattingEnabled = True
        Me.lstSelectedFields.Location = New System.Drawing.Point(358, 48)
        Me.lstSelectedFields.Name = "lstSelectedFields"
        Me.lstSelectedFields.Size = New System.Drawing.Size(220, 251)
        Me.lstSelectedFields.TabIndex = 5
        '
        'cmdMultipleRemove
        '
        Me.cmdMultipleRemove.Location = New System.Drawing.Point(260, 179)
        Me.cmdMultipleRemove.Name = "cmdMultipleRemove"
        Me.cmdMultipleRemove.Size = New System.Drawing.Size(75, 23)
        Me.cmdMultipleRemove.TabIndex = 8
        Me.cmdMultipleRemove.Text = "<<"
        Me.cmdMultipleRemove.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.AutoEllipsis = True
        Me.cmdSave.Location = New System.Drawing.Point(422, 363)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdMultipleInclude
        '
        Me.cmdMultipleInclude.Location = New System.Drawing.Point(259, 121)
        Me.cmdMultipleInclude.Name = "cmdMultipleInclude"
        Me.cmdMultipleInclude.Size = New System.Drawing.Size(75, 23)
        Me.cmdMultipleInclude.TabIndex = 6
        Me.cmdMultipleInclude.Text = ">>"
        Me.cmdMultipleInclude.UseVisualStyleBackColor = True
        '
        'cmdSingleInclude
        '
        Me.cmdSingleInclude.Location = New System.Drawing.Point(259, 92)
        Me.cmdSingleInclude.Name = "cmdSingleInclude"
        Me.cmdSingleInclude.Size = New System.Drawing.Size(75, 23)
        Me.cmdSingleInclude.TabIndex = 9
        Me.cmdSingleInclude.Text = ">"
        Me.cmdSingleInclude.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(105, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 10
        '
        'lblSelectedFields
        '
        Me.lblSelectedFields.AutoSize = True
        Me.lblSelectedFields.Location = New System.Drawing.Point(430, 27)
        Me.lblSelectedFields.Name = "lblSelectedFields"
        Me.lblSelectedFields.Size = New System.Drawing.Size(79, 13)
        Me.lblSelectedFields.TabIndex = 11
        Me.lblSelectedFields.Text = "Selected Fields"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(503, 363)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 12
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblAvailableFields
        '
        Me.lblAvailableFields.AutoSize = True
        Me.lblAvailableFields.Location = New System.Drawing.Point(79, 27)
        Me.lblAvailableFields.Name = "lblAvailableFields"
        Me.lblAvailableFields.Size = New System.Drawing.Size(80, 13)
        Me.lblAvailableFields.TabIndex = 15
        Me.lblAvailableFields.Text = "Available Fields"
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(341, 363)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 23)
        Me.cmdNext.TabIndex = 16
        Me.cmdNext.Text = "Next >"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdAddHeader
        '
        Me.cmdAddHeader.Location = New System.Drawing.Point(260, 238)
        Me.cmdAddHeader.Name = "cmdAddHeader"
        Me.cmdAddHeader.Size = New System.Drawing.Size(75, 23)
        Me.cmdAddHeader.TabIndex = 18
        Me.cmdAddHeader.Text = "Add Header"
        Me.cmdAddHeader.UseVisualStyleBackColor = True
        '
        'cmdMoveFieldUp
        '
        Me.cmdMoveFieldUp.Location = New System.Drawing.Point(358, 314)
        Me.cmdMoveFieldUp.Name = "cmdMoveFieldUp"
        Me.cmdMoveFieldUp.Size = New System.Drawing.Size(107, 23)
        Me.cmdMoveFieldUp.TabIndex = 19
        Me.cmdMoveFieldUp.Text = "Move Field Up"
        Me.cmdMoveFieldUp.UseVisualStyleBackColor = True
        '
        'cmdMoveFieldDown
        '
        Me.cmdMoveFieldDown.Location = New System.Drawing.Point(471, 314)
        Me.cmdMoveFieldDown.Name = "cmdMoveFieldDown"
        Me.cmdMoveFieldDown.Size = New System.Drawing.Size(107, 23)
        Me.cmdMoveFieldDown.TabIndex = 20
        Me.cmdMoveFieldDown.Text = "Move Field Down"
        Me.cmdMoveFieldDown.UseVisualStyleBackColor = True
        '
        'cmdEditFilter
        '
        Me.cmdEditFilter.Location = New System.Drawing.Point(260, 208)
        Me.cmdEditFilter.Name = "cmdEditFilter"
        Me.cmdEditFilter.Size = New System.Drawing.Size(75, 23)
        Me.cmdEditFilter.TabIndex = 21
        Me.cmdEditFilter.Text = "Edit Filter"
        Me.cmdEditFilter.UseVisualStyleBackColor = True
        '
        'frmHRFormBuilderFields
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(590, 398)
        Me.Controls.Add(Me.cmdEditFilter)
        Me.Controls.Add(Me.cmdMoveFieldDown)
        Me.Controls.Add(Me.cmdMoveFieldUp)
        Me.Controls.Add(Me.cmdAddHeader)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.lblAvailableFields)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblSelectedFields)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSingleInclude)
        Me.Controls.Add(Me.cmdMultipleRemove)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdMultipleInclude)
        Me.Controls.Add(Me.lstSelectedFields)
        Me.Controls.Add(Me.lstAvailableFields)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.cmdSingleRemove)
        Me.Location = New System.Drawing.Point(350, 200)
        Me.Name = "frmHRFormBuilderFields"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmHRFormBuilderFields"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdSingleRemove As Button
    Friend WithEvents cmdBack As Button
    Friend WithEvents lstAvailableFields As ListBox
    Friend WithEvents lstSelectedFields As ListBox
    Friend WithEvents cmdMultipleRemove As Button
    Private WithEvents cmdSave As Button
    Friend WithEvents cmdMultipleInclude As Button
    Friend WithEvents cmdSingleInclude As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents lblSelectedFields As Label
    Friend WithEvents cmdCancel As Button
    Friend WithEvents lblAvailableFields As Label
    Friend WithEvents cmdNext As Button
    Friend WithEvents cmdAddHeader As Button
    Friend WithEvents cmdMoveFieldUp As Button
    Friend WithEvents cmdMoveFieldDown As Button
    Friend WithEvents cmdEditFilter As Button
End Class
