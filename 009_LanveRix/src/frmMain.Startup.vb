' Sets up the main form's startup state and keeps a record of reported errors. The constructor
' loads the embedded style library, puts two disabled date editors into the diary review date
' range group, builds a month-view calendar for the HR record ribbon group and attaches its scroll
' and tooltip handlers. On Load, Loadpage runs on the UI thread first, then two background workers
' start. ErrorList and ResetNotif share _errorlist: callers merge new exceptions in, and
' ResetNotif marks every entry "SEEN".
Imports Runtime = System.Runtime
Imports System.Security.Cryptography
Imports System.ComponentModel

Imports System.Drawing.Printing

Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win
Imports GarraRia


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' Structure that contains all the information for the deafault grid layout sizes
    Private activeGridSettings As New GridSettings
    ' List of logins and master password logins for that form
    Private mFormAccessList As New Dictionary(Of String, Boolean)
    ' Password and username access, ability to change those seperately
    Private mFormAccess As New FormAccess
    ' Really handy form that handles progress for doing longer running queries and
    '   such
    Private mProgress As New GarraRia.frmProgress
    Private WithEvents checkOfficeAppsWorker As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Copies the keys first because assigning a value through the indexer while enumerating Keys
    ''' would make that enumeration throw InvalidOperationException. Both loops cover the same
    ''' entries, so afterwards every value is "SEEN".
    ''' </summary>
    Public Sub ResetNotif()
        Dim removes As New List(Of Exception)
        For Each ex As Exception In _errorlist.Keys
            removes.Add(ex)
        Next

        If removes.Count > 0 Then
            For i As Integer = 0 To _errorlist.Count - 1
                _errorlist.Item(removes(i)) = "SEEN"
            Next
        End If


    End Sub
    ''' <summary>
    ''' The setter merges and never replaces. An exception already present keeps its current value,
    ''' so a "SEEN" mark survives a later assignment. Keys match by Exception equality, which is
    ''' reference equality unless a subclass overrides it.
    ''' </summary>
    Public Property ErrorList As Dictionary(Of Exception, String)
        Get
            Return _errorlist
        End Get
        Set(value As Dictionary(Of Exception, String))
            For Each [error] In value
                If (Not _errorlist.ContainsKey([error].Key)) Then
                    _errorlist.Add([error].Key, [error].Value)
                End If
            Next
        End Set
    End Property
    Private WithEvents LoadDVForValidation As New BackgroundWorker
    Private DVValidationCheck As New Dictionary(Of String, Dictionary(Of String, DVField)) ' DataBase View Validation Check
    Public QueryComboBox As New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Placeholder1")
    Public AdvQueryOptions As New Infragistics.Win.UltraWinToolbars.ButtonTool("Placeholder2")
    Public PrintCrystal As New Infragistics.Win.UltraWinToolbars.ButtonTool("Placeholder3")
    Public HRRecFilterSearch As New Infragistics.Win.UltraWinToolbars.ButtonTool("Placeholder4")
    Public QRecFilterSearch As New Infragistics.Win.UltraWinToolbars.ButtonTool("Placeholder5")
    Public MRecFilterSearch As New Infragistics.Win.UltraWinToolbars.ButtonTool("Placeholder6")
    Public PerformComboBox As New Infragistics.Win.UltraWinToolbars.ComboBoxTool("Placeholder7")
    Public QueryValueList As New Infragistics.Win.ValueList
    Private blPayOrgsDefaulted As Boolean = False ' a special case for autofill
    Private _errorlist As New Dictionary(Of Exception, String)
    Private spaceBetweenInnerAndOuterElementsFound As Boolean = False
    Private spaceBetweenGroupInnerOuterElement As Integer = 0
    Private gridInDragMode As Boolean = False

    Public Sub New()
        InitializeComponent()
        ' The resource name must match the manifest name exactly, usually the default namespace
        ' plus the file name. Otherwise GetManifestResourceStream returns Nothing and the style
        ' does not load.
        Infragistics.Win.AppStyling.StyleManager.Load(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("LanveRix.DrarovikFlat.isl"))

        Dim startDate As New GarraRia.DrarovikDate
        Dim endDate As New GarraRia.DrarovikDate
        startDate.Enabled = False
        ' Both editors are disabled. The range defaults from now to one calendar month later, for
        ' example the 15th to the 15th of the next month.
        startDate.Value = Now
        endDate.Enabled = False
        endDate.Value = DateAdd(DateInterval.Month, 1, Now)

        Dim dateRangeGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = MainToolbarManager.Ribbon.Tabs("DiaryReview").Groups("diaryReviewDateRangeGroup")
        ' CType assumes these ribbon tools are ControlContainerTools. Any other tool type throws
        ' InvalidCastException while the form is being constructed.
        Dim startDateTool As Infragistics.Win.UltraWinToolbars.ControlContainerTool = CType(dateRangeGroup.Tools("diaryReviewCustomStartDate"), Infragistics.Win.UltraWinToolbars.ControlContainerTool)
        Dim endDateTool As Infragistics.Win.UltraWinToolbars.ControlContainerTool = CType(dateRangeGroup.Tools("diaryReviewCustomEndDate"), Infragistics.Win.UltraWinToolbars.ControlContainerTool)
        startDateTool.Control = startDate
        endDateTool.Control = endDate

        ' Built after InitializeComponent so the designer-created ribbon tool already exists to
        ' host it.
        selectedEmployeeDiary = New Infragistics.Win.UltraWinSchedule.UltraMonthViewMulti
        selectedEmployeeDiary.Size = New Size(160, 138)
        selectedEmployeeDiary.DayOfWeekCaptionStyle = CType(2, Infragistics.Win.UltraWinSchedule.DayOfWeekCaptionStyle)
        selectedEmployeeDiary.TipStyle = CType(7, Infragistics.Win.UltraWinSchedule.TipStyleDay)
        selectedEmployeeDiary.TrailingDaysVisible = False
        MainToolbarManager.Ribbon.Tabs("HRRecord").Groups("hrRecordEmployeeGroup").Tools("hrRecordEmployeeDiary").Control = selectedEmployeeDiary

        ' The calendar is created in code, so its events are wired here with AddHandler once it is
        ' in place.
        AddHandler selectedEmployeeDiary.BeforeMonthScroll, AddressOf selectedEmployeeDiary_BeforeMonthScroll
        AddHandler selectedEmployeeDiary.BeforeDisplayDayToolTip, AddressOf selectedEmployeeDiary_BeforeDisplayDayToolTip
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Loadpage()
        ' Loadpage finishes before either worker starts. RunWorkerAsync throws if a worker is
        ' already busy, which Load, running once per form, avoids.
        LoadDVForValidation.RunWorkerAsync()
        checkOfficeAppsWorker.RunWorkerAsync()
    End Sub
End Class
