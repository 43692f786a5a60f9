<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TTResult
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grdResult = New System.Windows.Forms.DataGridView()
        Me.EmpID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Net2User = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TSDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PayrollID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TSStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Result = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cboResults = New System.Windows.Forms.ComboBox()
        Me.DrarovikLabel1 = New DrarovikLabel()
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdResult
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdResult.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdResult.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.EmpID, Me.Net2User, Me.TSDate, Me.PayrollID, Me.TSStatus, Me.Result})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdResult.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdResult.Location = New System.Drawing.Point(16, 46)
        Me.grdResult.Name = "grdResult"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdResult.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdResult.Size = New System.Drawing.Size(745, 392)
        Me.grdResult.TabIndex = 0
        '
        'EmpID
        '
        Me.EmpID.DataPropertyName = "EmpID"
        Me.EmpID.HeaderText = "Employment Ref"
        Me.EmpID.Name = "EmpID"
        '
        'Net2User
        '
        Me.Net2User.DataPropertyName = "Net2User"
        Me.Net2User.HeaderText = "Net2 User ID"
        Me.Net2User.Name = "Net2User"
        '
        'TSDate
        '
        Me.TSDate.DataPropertyName = "TSDate"
        Me.TSDate.HeaderText = "TimeSheet Date"
        Me.TSDate.Name = "TSDate"
        '
        'PayrollID
        '
        Me.PayrollID.DataPropertyName = "PayrollID"
        Me.PayrollID.HeaderText = "Rate"
        Me.PayrollID.Name = "PayrollID"
        '
        'TSStatus
        '
        Me.TSStatus.DataPropertyName = "TSStatus"
        Me.TSStatus.HeaderText = "Status"
        Me.TSStatus.Name = "TSStatus"
        '
        'Result
        '
        Me.Result.DataPropertyName = "Result"
        Me.Result.HeaderText = "Result"
        Me.Result.Name = "Result"
        Me.Result.Width = 200
        '
        'cboResults
        '
        Me.cboResults.FormattingEnabled = True
        Me.cboResults.Location = New System.Drawing.Point(610, 12)
        Me.cboResults.Name = "cboResults"
        Me.cboResults.Size = New System.Drawing.Size(151, 21)
        Me.cboResults.TabIndex = 1
        '
        'DrarovikLabel1
        '
        Me.DrarovikLabel1.AutoSize = True
        Me.DrarovikLabel1.Location = New System.Drawing.Point(13, 15)
        Me.DrarovikLabel1.Name = "DrarovikLabel1"
        Me.DrarovikLabel1.Size = New System.Drawing.Size(585, 13)
        Me.DrarovikLabel1.TabIndex = 2
        Me.DrarovikLabel1.Text = "Below are the results from the most recent attempt.  Alternatively you may load a" &
    " previous attempt using the drop down box."
        '
        'TTResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(777, 450)
        Me.Controls.Add(Me.DrarovikLabel1)
        Me.Controls.Add(Me.cboResults)
        Me.Controls.Add(Me.grdResult)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TTResult"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Results"
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grdResult As DataGridView
    Friend WithEvents EmpID As DataGridViewTextBoxColumn
    Friend WithEvents Net2User As DataGridViewTextBoxColumn
    Friend WithEvents TSDate As DataGridViewTextBoxColumn
    Friend WithEvents PayrollID As DataGridViewTextBoxColumn
    Friend WithEvents TSStatus As DataGridViewTextBoxColumn
    Friend WithEvents Result As DataGridViewTextBoxColumn
    Friend WithEvents cboResults As ComboBox
    Friend WithEvents DrarovikLabel1 As DrarovikLabel
End Class
