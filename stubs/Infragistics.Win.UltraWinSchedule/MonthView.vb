' Stand-in for the Infragistics.Win.UltraWinSchedule assembly: UltraMonthViewMulti on a
' MonthCalendar, holding appointments and day looks (days with a look are shown bold) and
' raising BeforeMonthScroll and BeforeDisplayDayToolTip.
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinSchedule

    Public Enum DayOfWeekCaptionStyle
        [Default] = 0
        SingleLetter
        ShortDescription
        LongDescription
    End Enum

    Public Enum TipStyleDay
        None = 0
        Appointments = 1
        Holidays = 2
        Notes = 4
        All = 7
    End Enum

    Public Class Year
        Public ReadOnly Property YearNumber As Integer

        Friend Sub New(ByVal number As Integer)
            YearNumber = number
        End Sub
    End Class

    Public Class Month
        Public ReadOnly Property Year As Year
        Public ReadOnly Property MonthNumber As Integer

        Friend Sub New(ByVal d As Date)
            Year = New Year(d.Year)
            MonthNumber = d.Month
        End Sub

        Public ReadOnly Property DaysInMonth As Integer
            Get
                Return Date.DaysInMonth(Year.YearNumber, MonthNumber)
            End Get
        End Property
    End Class

    Public Class VisibleMonth
        Public ReadOnly Property Month As Month

        Friend Sub New(ByVal d As Date)
            Month = New Month(d)
        End Sub
    End Class

    Public Class Appointment
        Public Property StartDateTime As Date
        Public Property Subject As String

        Public Property Text As String
            Get
                Return Subject
            End Get
            Set(ByVal value As String)
                Subject = value
            End Set
        End Property
    End Class

    Public Class AppointmentsCollection
        Inherits List(Of Appointment)
        Friend Owner As UltraMonthViewMulti

        Public Overloads Function Add(ByVal startDateTime As Date, ByVal subject As String) As Appointment
            Dim a As New Appointment With {.StartDateTime = startDateTime, .Subject = subject}
            Add(a)
            Return a
        End Function
    End Class

    Public Class CalendarInfo
        Public ReadOnly Property Appointments As New AppointmentsCollection
    End Class

    Public Class DayLook
        Friend Owner As UltraMonthViewMulti
        Public ReadOnly Property [Date] As Date
        Public Property Appearance As New Appearance

        Friend Sub New(ByVal d As Date)
            [Date] = d
        End Sub

        Public Sub Reset()
            Appearance.Reset()
            If Owner IsNot Nothing Then Owner.RefreshLooks()
        End Sub
    End Class

    Public Class CalendarLook
        Friend Owner As UltraMonthViewMulti
        Friend ReadOnly Looks As New Dictionary(Of Date, DayLook)

        ' The look of a day, made when asked to create it.
        Public Function GetDayLook(ByVal d As Date, ByVal create As Boolean) As DayLook
            Dim look As DayLook = Nothing
            ' With create False and no stored look, this stub returns a new look that is not kept,
            ' unlike the library, which returns Nothing.
            If Not Looks.TryGetValue(d.Date, look) Then
                look = New DayLook(d.Date) With {.Owner = Owner}
                If create Then Looks(d.Date) = look : Owner.RefreshLooks()
            End If
            Return look
        End Function
    End Class

    Public Class Day
        Public ReadOnly Property [Date] As Date
        Public ReadOnly Property Appointments As List(Of Appointment)

        Friend Sub New(ByVal d As Date, ByVal appointments As List(Of Appointment))
            [Date] = d
            Me.Appointments = appointments
        End Sub
    End Class

    Public Class BeforeMonthScrollEventArgs
        Inherits ComponentModel.CancelEventArgs
        Public ReadOnly Property NewFirstMonth As Month

        Public Sub New(ByVal month As Month)
            NewFirstMonth = month
        End Sub
    End Class

    Public Class DayToolTipEventArgs
        Inherits EventArgs
        Public ReadOnly Property Day As Day
        Public Property ToolTip As String

        Public Sub New(ByVal day As Day)
            Me.Day = day
        End Sub
    End Class

    Public Class UltraMonthViewMulti
        Inherits MonthCalendar

        Private mFirstMonth As Date
        Private ReadOnly mTip As New ToolTip
        Private mTipDate As Date
        Public ReadOnly Property CalendarInfo As New CalendarInfo
        Public ReadOnly Property CalendarLook As New CalendarLook
        ''' <summary>
        ''' These three are only stored: the calendar draws and tips the same whatever they hold,
        ''' unlike the library, where they set the day captions, the tip content and whether
        ''' trailing days show.
        ''' </summary>
        Public Property DayOfWeekCaptionStyle As DayOfWeekCaptionStyle
        Public Property TipStyle As TipStyleDay
        Public Property TrailingDaysVisible As Boolean = True

        Public Event BeforeMonthScroll As EventHandler(Of BeforeMonthScrollEventArgs)
        Public Event BeforeDisplayDayToolTip As EventHandler(Of DayToolTipEventArgs)

        Public Sub New()
            CalendarLook.Owner = Me
            CalendarInfo.Appointments.Owner = Me
            mFirstMonth = FirstOfMonth(SelectionStart)
        End Sub

        Private Shared Function FirstOfMonth(ByVal d As Date) As Date
            Return New Date(d.Year, d.Month, 1)
        End Function

        Public ReadOnly Property VisibleMonths As List(Of VisibleMonth)
            Get
                Dim list As New List(Of VisibleMonth)
                Dim d As Date = mFirstMonth
                For i As Integer = 1 To Math.Max(1, CalendarDimensions.Width * CalendarDimensions.Height)
                    list.Add(New VisibleMonth(d))
                    d = d.AddMonths(1)
                Next
                Return list
            End Get
        End Property

        ' Days with a look that has a colour are shown bold.
        Friend Sub RefreshLooks()
            ' A look shows only as bold, and a colour set after the look was made appears only on
            ' the next create or reset; the library draws the appearance as soon as it changes.
            BoldedDates = CalendarLook.Looks.Values.Where(Function(l) Not l.Appearance.BackColor.IsEmpty).Select(Function(l) l.Date).ToArray()
        End Sub

        Protected Overrides Sub OnDateChanged(ByVal e As DateRangeEventArgs)
            Dim first As Date = FirstOfMonth(GetDisplayRange(True).Start)
            If first <> mFirstMonth Then
                Dim args As New BeforeMonthScrollEventArgs(New Month(first))
                ' A Cancel set by a handler is ignored and the scroll goes ahead, unlike the
                ' library, where cancelling keeps the shown months.
                RaiseEvent BeforeMonthScroll(Me, args)
                mFirstMonth = first
            End If
            MyBase.OnDateChanged(e)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim hit As HitTestInfo = HitTest(e.Location)
            If hit.HitArea <> HitArea.Date Then
                mTip.Hide(Me) : mTipDate = Nothing
                Return
            End If
            If hit.Time.Date = mTipDate Then Return
            mTipDate = hit.Time.Date
            Dim args As New DayToolTipEventArgs(New Day(mTipDate, CalendarInfo.Appointments.Where(Function(a) a.StartDateTime.Date = mTipDate).ToList()))
            RaiseEvent BeforeDisplayDayToolTip(Me, args)
            If String.IsNullOrEmpty(args.ToolTip) Then mTip.Hide(Me) Else mTip.Show(args.ToolTip, Me, e.X + 12, e.Y + 12)
        End Sub
    End Class

End Namespace
