' A date entry control of fixed 21-pixel height: a borderless text box for typing a date, plus a
' small button that opens a popup month calendar beside it. Typed text is normalized when the box
' loses focus: a parsed date is rewritten through MaskText, and anything else is cleared. Value
' and Text both read and write the box's text, which is the only place the date is held; Value
' maps an empty or unparsable box to DateTime.MinValue. Each button press disposes the previous
' popup and builds a new one, which writes back through Value or Text and disposes itself
' afterwards.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design

''' <summary>
''' Makes the form designer use the nested designer, so the control can be dragged but not resized
''' at design time.
''' </summary>
<Designer(GetType(DrarovikDate.FixedSizeUserControlDesigner))>
Public Class DrarovikDate
    ''' <summary>
    ''' Height in pixels enforced by Height, Size and OnSizeChanged; the pixel positions set in the
    ''' constructor assume it.
    ''' </summary>
    Private Const FIXED_HEIGHT As Integer = 21
    Public Event ValueChanged(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Raised whenever the inner box raises its own TextChanged, so it also fires for text written
    ''' by Value, Text and the focus-loss normalization.
    ''' </summary>
    Public Event TextChanged(sender As Object, e As EventArgs)

    Private Const BorderThickness As Integer = 1

    ''' <summary>
    ''' Backing fields for the overridden color properties, whose setters also push the color to the
    ''' inner box.
    ''' </summary>
    Private mBackColor As Color = SystemColors.Window
    Private mForeColor As Color = SystemColors.WindowText

    ''' <summary>
    ''' The popup currently or last shown; it is replaced by a new instance on each button press.
    ''' </summary>
    Private calendar As DrarovikCalendar

    ''' <summary>
    ''' Selecting everything on entry lets a newly typed date replace the old one.
    ''' </summary>
    Private Sub txtMask_GotFocus(sender As Object, e As EventArgs) Handles txtMask.GotFocus
        txtMask.SelectAll()
    End Sub

    Private Sub txtMask_LostFocus(sender As Object, e As EventArgs) Handles txtMask.LostFocus
        ' Text that parses as a date in the current culture is rewritten padded, e.g. 3/12/2024
        ' becomes 03/12/2024 under a d/M/yyyy pattern; anything else empties the box. Exceptions
        ' are caught, so leaving the box does not throw.
        Try
            If IsDate(txtMask.Text) Then
                Dim d As Date
                d = CDate(txtMask.Text)
                txtMask.Text = MaskText(d)
            Else
                txtMask.Text = ""
            End If
        Catch ex As Exception

        End Try
        txtMask.SelectAll()
    End Sub

    ''' <summary>
    ''' The current culture's short date with a two-digit day and month, as the fixed mask
    ''' 00/00/0000 holds it: 3/12/2024 is shown as 03/12/2024.
    ''' </summary>
    Private Shared Function MaskText(ByVal d As Date) As String
        ' Collapsing before doubling keeps an existing pair from becoming four: dd/MM/yyyy goes to
        ' d/MM/yyyy, dd/MM/yyyy, dd/M/yyyy and back to dd/MM/yyyy.
        Return d.ToString(System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern.Replace("dd", "d").Replace("d", "dd").Replace("MM", "M").Replace("M", "MM"))
    End Function

    Public Overrides Property BackColor As Color
        Get
            Return mBackColor
        End Get
        Set(value As Color)
            mBackColor = value
            MyBase.BackColor = value
            txtMask.BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' The children are enabled or disabled before the base notification, and the colors are then
    ''' set through this control's own setters, which recolor the box as well.
    ''' </summary>
    Protected Overloads Overrides Sub OnEnabledChanged(e As EventArgs)
        Me.txtMask.Enabled = Me.Enabled
        Me.btnDateDropDown.Enabled = Me.Enabled
        MyBase.OnEnabledChanged(e)

        If Me.Enabled Then
            Me.BackColor = SystemColors.Window
            Me.ForeColor = SystemColors.WindowText
        Else
            Me.BackColor = SystemColors.Control
            Me.ForeColor = SystemColors.GrayText
        End If
    End Sub

    Public Overrides Property ForeColor As Color
        Get
            Return mForeColor
        End Get
        Set(value As Color)
            mForeColor = value
            MyBase.ForeColor = value
            txtMask.ForeColor = value
        End Set
    End Property
    <Browsable(False)>
    Public Overrides Property Text As String
        Get
            ' Text made only of the separators is reported as empty, so callers can test Text for
            ' no date; assigning Text inside the getter sets the return value.
            If txtMask.Text = "  /  /" Then
                Text = ""
            Else
                Text = txtMask.Text
            End If
        End Get
        Set(value As String)
            Dim selectedDate As DateTime
            ' Any string Date.TryParse accepts in the current culture is reformatted through
            ' MaskText; anything else, including Nothing, clears the box.
            If Date.TryParse(value, selectedDate) Then
                txtMask.Text = MaskText(selectedDate)
            Else
                txtMask.Text = String.Empty
            End If
        End Set
    End Property
    <Browsable(True),
        Category("Behavior"),
        Description("The current date/time value for this control")>
    Public Property Value As DateTime
        Get
            Dim newDate As Date
            ' Recomputed from the box on every read, so an empty box, bare separators or a partial
            ' date all give DateTime.MinValue.
            If DateTime.TryParse(Me.txtMask.Text, newDate) Then
                Value = newDate
            Else
                Value = DateTime.MinValue
            End If
        End Get
        Set(value As DateTime)
            Dim d As DateTime = value
            ' DateTime.MinValue (as the designer sets it) is no date: the box stays empty, as Value reads it.
            Me.txtMask.Text = If(d = DateTime.MinValue, String.Empty, MaskText(d))
            ' Fires on every set, even when the date is unchanged, but not when the user types or
            ' when Text is assigned.
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        calendar = New DrarovikCalendar(Me)
        ' Pixel layout for the fixed height: the box sits inside the one-pixel painted border, and
        ' the square 19-pixel button starts at x=62, leaving 83-62-19=2 pixels at the right edge.
        Me.Height = 21
        Me.Width = 83
        Me.txtMask.Height = 19  'Minus 2 for the frame
        Me.txtMask.Width = 61
        Me.txtMask.Location = New Point(2, 3)
        Me.txtMask.BorderStyle = BorderStyle.None
        Me.btnDateDropDown.Height = 19
        Me.btnDateDropDown.Width = Me.btnDateDropDown.Height
        Me.btnDateDropDown.Location = New Point(62, 1)
    End Sub

    ''' <summary>
    ''' Reads through this type return FIXED_HEIGHT and assignments are dropped; the real height is
    ''' held by OnSizeChanged.
    ''' </summary>
    Public Shadows Property Height As Integer
        Get
            Return FIXED_HEIGHT
        End Get
        Set(value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' The setter ignores both parts of the value: the width stays the current one and the height
    ''' becomes FIXED_HEIGHT.
    ''' </summary>
    Public Overloads Property Size As Size
        Get
            Return MyBase.Size
        End Get
        Set(value As Size)
            MyBase.Size = New Size(Me.Width, FIXED_HEIGHT)
        End Set
    End Property

    ''' <summary>
    ''' A fresh popup is built on each press because every closing path disposes the popup.
    ''' </summary>
    Private Sub Button1_MouseDown(sender As Object, e As MouseEventArgs) Handles btnDateDropDown.MouseDown
        Dim newPoint As Point
        If calendar IsNot Nothing Then
            calendar.Dispose()
        End If

        calendar = New DrarovikCalendar(Me)

        ' A date already in the box is preselected in the calendar.
        If IsDate(txtMask.Text) Then
            calendar.SelectedDate = CDate(txtMask.Text)
        ElseIf txtMask.Text Is Nothing Then
            Value = DateTime.ParseExact(Now.Date, "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
        End If

        ' The popup opens at the button's bottom-left corner in screen coordinates. If it would
        ' pass the primary screen's bottom or right edge, it moves up or left by its own size plus
        ' the 19-pixel button. Example: with a 1080-high screen, y=1000 and a 200-high popup, 1200
        ' > 1080, so y becomes 1000-219=781.
        newPoint = Me.btnDateDropDown.PointToScreen(New Point(0, 19))
        If newPoint.Y + calendar.Height > Screen.PrimaryScreen.Bounds.Height Then
            newPoint.Y = newPoint.Y - (calendar.Height + 19)
        End If
        If newPoint.X + calendar.Width > Screen.PrimaryScreen.Bounds.Width Then
            newPoint.X = newPoint.X - (calendar.Width + 19)
        End If
        calendar.Location = newPoint
        calendar.Show()
    End Sub

    ''' <summary>
    ''' The border fills the whole client rectangle and frames the borderless box; it is drawn
    ''' before the base paint.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' Border
        ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, Color.FromKnownColor(KnownColor.GradientInactiveCaption), ButtonBorderStyle.Solid)

        MyBase.OnPaint(e)
    End Sub

    ''' <summary>
    ''' Snaps back any height change that comes from layout or from code using the base type.
    ''' Setting Size triggers this handler again, and the second call stops at the check because the
    ''' height is already FIXED_HEIGHT.
    ''' </summary>
    Protected Overrides Sub OnSizeChanged(e As EventArgs)
        If Me.Size.Height <> FIXED_HEIGHT Then
            Me.Size = New Size(Me.Size.Width, FIXED_HEIGHT)
        End If
        MyBase.OnSizeChanged(e)
    End Sub

    Private Sub MaskedTextBox1_TextChanged(sender As Object, e As EventArgs) Handles txtMask.TextChanged
        RaiseEvent TextChanged(Me, e)
    End Sub

    Private Sub btnDateDropDown_Paint(sender As Object, e As PaintEventArgs) Handles btnDateDropDown.Paint
    End Sub

    ''' <summary>
    ''' Tool window holding a MonthCalendar above a strip of Clear Date and Close links; it writes
    ''' its result into the owning control and disposes itself after any action.
    ''' </summary>
    Protected Class DrarovikCalendar
        Inherits Form
        Private calPanel, ctlPanel As Panel
        Private MyPicker As DrarovikDate
        Private WithEvents lblClear As Label
        Private WithEvents lblClose As Label
        Private WithEvents calDateSelect As MonthCalendar

        ''' <summary>
        ''' Layout is suspended while the children are built, then resumed so that docking fills
        ''' calPanel and places ctlPanel along the bottom.
        ''' </summary>
        Public Sub New(ByRef Picker As DrarovikDate)
            MyPicker = Picker

            calPanel = New Panel
            ctlPanel = New Panel
            calDateSelect = New MonthCalendar
            lblClear = New Label()
            lblClose = New Label()
            calPanel.SuspendLayout()
            ctlPanel.SuspendLayout()
            Me.SuspendLayout()

            calPanel.Controls.Add(calDateSelect)
            calPanel.Dock = DockStyle.Fill
            Me.calPanel.Location = New System.Drawing.Point(0, 0)
            Me.calPanel.Name = "calPanel"
            Me.calPanel.Size = New System.Drawing.Size(183, 173)
            Me.calPanel.TabIndex = 0

            ctlPanel.Controls.Add(lblClear)
            ctlPanel.Controls.Add(lblClose)
            ctlPanel.Dock = DockStyle.Bottom
            Me.ctlPanel.Location = New System.Drawing.Point(0, 156)
            Me.ctlPanel.Name = "calPanel"
            Me.ctlPanel.Size = New System.Drawing.Size(183, 17)
            Me.ctlPanel.TabIndex = 0
            ctlPanel.BackColor = calDateSelect.BackColor

            Me.calDateSelect.Location = New System.Drawing.Point(0, 0)
            Me.calDateSelect.Margin = New System.Windows.Forms.Padding(0)
            Me.calDateSelect.MaxSelectionCount = 1
            Me.calDateSelect.Name = "calDateSelect"
            Me.calDateSelect.ShowTodayCircle = False
            Me.calDateSelect.TabIndex = 0

            Me.lblClear.AutoSize = True
            Me.lblClear.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.lblClear.ForeColor = System.Drawing.SystemColors.HotTrack
            Me.lblClear.Location = New System.Drawing.Point(2, 4)
            Me.lblClear.Name = "lblClear"
            Me.lblClear.Size = New System.Drawing.Size(55, 13)
            Me.lblClear.TabIndex = 1
            Me.lblClear.Text = "Clear Date"

            Me.lblClose.AutoSize = True
            Me.lblClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.lblClose.ForeColor = System.Drawing.SystemColors.HotTrack
            Me.lblClose.Name = "lblClose"
            Me.lblClose.Size = New System.Drawing.Size(33, 13)
            Me.lblClose.Location = New Point(145, 4)
            Me.lblClose.Anchor = AnchorStyles.Right Or AnchorStyles.Top
            Me.lblClose.TabIndex = 2
            Me.lblClose.Text = "Close"

            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            ' Initial size from the panels; Me_Load replaces it with the calendar's measured size
            ' plus the link strip.
            Me.ClientSize = New System.Drawing.Size(calPanel.Width, calPanel.Height + ctlPanel.Height)
            Me.ControlBox = False
            Me.Controls.Add(calPanel)
            Me.Controls.Add(ctlPanel)

            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "CalendarPopup"
            Me.ShowIcon = False
            Me.ShowInTaskbar = False
            ' Manual positioning lets the Location set by the owner take effect.
            Me.StartPosition = FormStartPosition.Manual

            calPanel.ResumeLayout(False)
            ctlPanel.ResumeLayout(False)
            ctlPanel.PerformLayout()
            Me.ResumeLayout(False)
        End Sub

        Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            Me.ClientSize = New Size(Me.calDateSelect.Width, Me.calDateSelect.Height + ctlPanel.Height)
        End Sub

        ''' <summary>
        ''' Clicking anywhere outside the popup deactivates it, which disposes it just as Close
        ''' does.
        ''' </summary>
        Private Sub Me_Deactivate(sender As Object, e As EventArgs) Handles MyBase.Deactivate
            MyBase.Dispose()
        End Sub

        Private Sub lblClear_Click(sender As Object, e As EventArgs) Handles lblClear.Click
            ' Clearing goes through Text, which empties the box without raising ValueChanged.
            MyPicker.Text = String.Empty
            MyBase.Dispose()
        End Sub

        Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
            MyBase.Dispose()
        End Sub

        Private Sub MonthCalendar1_DateSelected(sender As Object, e As DateRangeEventArgs) Handles calDateSelect.DateSelected
            ' Written through Value, so the box shows the date padded and ValueChanged fires.
            MyPicker.Value = DateTime.Parse(e.Start, System.Globalization.CultureInfo.CurrentCulture)
            MyBase.Dispose()
        End Sub

        Private Sub Calendar_EscapePressed(sender As Object, e As KeyEventArgs) Handles calDateSelect.KeyDown
            If e.KeyCode = Keys.Escape Then
                MyBase.Dispose()
            End If
        End Sub

        ''' <summary>
        ''' Set from the box's date before the popup is shown; the getter maps a start that is not a
        ''' date to Date.MinValue.
        ''' </summary>
        Public Property SelectedDate As DateTime
            Get
                If IsDate(calDateSelect.SelectionStart) Then
                    SelectedDate = calDateSelect.SelectionStart
                Else
                    SelectedDate = Date.MinValue
                End If
            End Get
            Set(value As DateTime)
                If IsDate(value) Then
                    Me.calDateSelect.SetDate(Convert.ToDateTime(value))
                Else
                    Me.calDateSelect.SetDate(Now())
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Returning only Moveable hides the resize handles, matching the fixed height the runtime code
    ''' enforces.
    ''' </summary>
    Public Class FixedSizeUserControlDesigner
        Inherits ParentControlDesigner

        Public Overrides ReadOnly Property SelectionRules As SelectionRules
            Get
                Return SelectionRules.Moveable
            End Get
        End Property

    End Class

End Class
