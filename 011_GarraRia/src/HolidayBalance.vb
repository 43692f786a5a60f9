' Keeps one set of holiday-balance values for an employee id, purely as text. Each private field
' has a public property that returns it unchanged and replaces it when assigned, with no parsing,
' checking or calculation in between. Whatever fills the object decides the meaning and format of
' each value. Whatever reads it must convert the strings itself before doing arithmetic. Fields
' start as Nothing and stay so until their property is set, so readers should expect Nothing as
' well as empty or non-numeric text.
Imports System

''' <summary>
''' Has no constructor or methods, so an instance is built by creating it and assigning properties
''' one by one in any order; no property depends on another having been set first.
''' </summary>
Public Class HolidayBalance

    ''' <summary>
    ''' Backing store for emp_id; nothing in the class requires it to be set or unique, so two
    ''' instances can carry the same id.
    ''' </summary>
    Private _emp_id As String
    ''' <summary>
    ''' Kept as a String rather than a Date, so no date format is enforced here and an invalid or
    ''' empty value is stored as given.
    ''' </summary>
    Private _hol_start_date As String
    ''' <summary>
    ''' Stored independently of the weekday hours below; the class never reconciles them, so a daily
    ''' default of "8" alongside Monday hours of "6" is held as-is.
    ''' </summary>
    Private _default_hours_per_day As String
    Private _hours_wrk_year As String
    Private _days_wrk_week As String
    Private _days_wrk_year As String
    ''' <summary>
    ''' The seven weekday hour fields are separate from days_wrk_week and hours_wrk_year; for
    ''' example, days_wrk_week of "5" with all seven weekday fields set to "8" is accepted, leaving
    ''' any consistency check to callers.
    ''' </summary>
    Private _hours_wrk_mon As String
    Private _hours_wrk_tue As String
    Private _hours_wrk_wed As String
    Private _hours_wrk_thu As String
    Private _hours_wrk_fri As String
    Private _hours_wrk_sat As String
    Private _hours_wrk_sun As String
    Private _hours_grd_year As String
    Private _days_grd_year As String
    Private _hours_all_year As String
    Private _days_all_year As String
    Private _hours_adg_year As String
    Private _days_adg_year As String
    Private _hours_add_year As String
    Private _days_add_year As String
    Private _hours_nwd_year As String
    Private _days_nwd_year As String
    Private _hours_exc_year As String
    Private _days_exc_year As String
    ''' <summary>
    ''' The total fields are not summed from the grd, all, adg, add, nwd or exc figures above; they
    ''' hold only what was last assigned, so updating a component leaves them unchanged.
    ''' </summary>
    Private _hours_tot_year As String
    Private _days_tot_year As String
    Private _hours_tkn_year As String
    Private _days_tkn_year As String
    ''' <summary>
    ''' Likewise the balance is not derived from the total and taken figures: setting days_tkn_year
    ''' to "3" leaves days_bal_year as it was until it is assigned too.
    ''' </summary>
    Private _days_bal_year As String
    Private _hours_bal_year As String
    ''' <summary>
    ''' Percentages are plain text with no range check, so values above 100, negative numbers or a
    ''' trailing percent sign are stored exactly as supplied.
    ''' </summary>
    Private _days_pct_year As String
    Private _hours_pct_year As String
    ''' <summary>
    ''' The carry-over pair is separate from the yearly totals and balances; nothing here adds it
    ''' into them.
    ''' </summary>
    Private _days_carry_over As String
    Private _hours_carry_over As String


    ''' <summary>
    ''' Every property below follows the same pattern: Get returns the backing field and Set
    ''' overwrites it, with no change notification, so a bound view will not see updates unless it
    ''' rereads the value.
    ''' </summary>
    Public Property emp_id As String
        Get
            Return _emp_id
        End Get
        Set(value As String)
            _emp_id = value
        End Set
    End Property

    ''' <summary>
    ''' Because the value passes through untouched, culture-specific date text set here comes back
    ''' in the same form when read.
    ''' </summary>
    Public Property hol_start_date As String
        Get
            Return _hol_start_date
        End Get
        Set(value As String)
            _hol_start_date = value
        End Set
    End Property
    Public Property default_hours_per_day As String
        Get
            Return _default_hours_per_day
        End Get
        Set(value As String)
            _default_hours_per_day = value
        End Set
    End Property
    ''' <summary>
    ''' Returned exactly as stored, so "37,5" or "37.5" keeps its decimal separator and callers must
    ''' parse it with the matching culture.
    ''' </summary>
    Public Property hours_wrk_year As String
        Get
            Return _hours_wrk_year
        End Get
        Set(value As String)
            _hours_wrk_year = value
        End Set
    End Property
    Public Property days_wrk_week As String
        Get
            Return _days_wrk_week
        End Get
        Set(value As String)
            _days_wrk_week = value
        End Set
    End Property
    Public Property days_wrk_year As String
        Get
            Return _days_wrk_year
        End Get
        Set(value As String)
            _days_wrk_year = value
        End Set
    End Property
    Public Property hours_wrk_mon As String
        Get
            Return _hours_wrk_mon
        End Get
        Set(value As String)
            _hours_wrk_mon = value
        End Set
    End Property
    Public Property hours_wrk_tue As String
        Get
            Return _hours_wrk_tue
        End Get
        Set(value As String)
            _hours_wrk_tue = value
        End Set
    End Property
    Public Property hours_wrk_wed As String
        Get
            Return _hours_wrk_wed
        End Get
        Set(value As String)
            _hours_wrk_wed = value
        End Set
    End Property
    Public Property hours_wrk_thu As String
        Get
            Return _hours_wrk_thu
        End Get
        Set(value As String)
            _hours_wrk_thu = value
        End Set
    End Property
    Public Property hours_wrk_fri As String
        Get
            Return _hours_wrk_fri
        End Get
        Set(value As String)
            _hours_wrk_fri = value
        End Set
    End Property
    Public Property hours_wrk_sat As String
        Get
            Return _hours_wrk_sat
        End Get
        Set(value As String)
            _hours_wrk_sat = value
        End Set
    End Property
    Public Property hours_wrk_sun As String
        Get
            Return _hours_wrk_sun
        End Get
        Set(value As String)
            _hours_wrk_sun = value
        End Set
    End Property
    ''' <summary>
    ''' Setting an hours field does not update its paired days field or the reverse; each of the two
    ''' must be assigned on its own.
    ''' </summary>
    Public Property hours_grd_year As String
        Get
            Return _hours_grd_year
        End Get
        Set(value As String)
            _hours_grd_year = value
        End Set
    End Property
    Public Property days_grd_year As String
        Get
            Return _days_grd_year
        End Get
        Set(value As String)
            _days_grd_year = value
        End Set
    End Property
    Public Property hours_all_year As String
        Get
            Return _hours_all_year
        End Get
        Set(value As String)
            _hours_all_year = value
        End Set
    End Property
    Public Property days_all_year As String
        Get
            Return _days_all_year
        End Get
        Set(value As String)
            _days_all_year = value
        End Set
    End Property
    Public Property hours_adg_year As String
        Get
            Return _hours_adg_year
        End Get
        Set(value As String)
            _hours_adg_year = value
        End Set
    End Property
    Public Property days_adg_year As String
        Get
            Return _days_adg_year
        End Get
        Set(value As String)
            _days_adg_year = value
        End Set
    End Property
    Public Property hours_add_year As String
        Get
            Return _hours_add_year
        End Get
        Set(value As String)
            _hours_add_year = value
        End Set
    End Property
    Public Property days_add_year As String
        Get
            Return _days_add_year
        End Get
        Set(value As String)
            _days_add_year = value
        End Set
    End Property
    Public Property hours_nwd_year As String
        Get
            Return _hours_nwd_year
        End Get
        Set(value As String)
            _hours_nwd_year = value
        End Set
    End Property
    Public Property days_nwd_year As String
        Get
            Return _days_nwd_year
        End Get
        Set(value As String)
            _days_nwd_year = value
        End Set
    End Property
    Public Property hours_exc_year As String
        Get
            Return _hours_exc_year
        End Get
        Set(value As String)
            _hours_exc_year = value
        End Set
    End Property
    Public Property days_exc_year As String
        Get
            Return _days_exc_year
        End Get
        Set(value As String)
            _days_exc_year = value
        End Set
    End Property
    Public Property hours_tot_year As String
        Get
            Return _hours_tot_year
        End Get
        Set(value As String)
            _hours_tot_year = value
        End Set
    End Property
    Public Property days_tot_year As String
        Get
            Return _days_tot_year
        End Get
        Set(value As String)
            _days_tot_year = value
        End Set
    End Property
    Public Property hours_tkn_year As String
        Get
            Return _hours_tkn_year
        End Get
        Set(value As String)
            _hours_tkn_year = value
        End Set
    End Property
    Public Property days_tkn_year As String
        Get
            Return _days_tkn_year
        End Get
        Set(value As String)
            _days_tkn_year = value
        End Set
    End Property
    Public Property days_bal_year As String
        Get
            Return _days_bal_year
        End Get
        Set(value As String)
            _days_bal_year = value
        End Set
    End Property
    Public Property hours_bal_year As String
        Get
            Return _hours_bal_year
        End Get
        Set(value As String)
            _hours_bal_year = value
        End Set
    End Property
    Public Property days_pct_year As String
        Get
            Return _days_pct_year
        End Get
        Set(value As String)
            _days_pct_year = value
        End Set
    End Property
    Public Property hours_pct_year As String
        Get
            Return _hours_pct_year
        End Get
        Set(value As String)
            _hours_pct_year = value
        End Set
    End Property
    Public Property days_carry_over As String
        Get
            Return _days_carry_over
        End Get
        Set(value As String)
            _days_carry_over = value
        End Set
    End Property
    ''' <summary>
    ''' Last of the pass-through properties; as with the rest, reading it before assignment yields
    ''' Nothing rather than "0".
    ''' </summary>
    Public Property hours_carry_over As String
        Get
            Return _hours_carry_over
        End Get
        Set(value As String)
            _hours_carry_over = value
        End Set
    End Property
End Class
