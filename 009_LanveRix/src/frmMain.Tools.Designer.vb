Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinTree
Imports GarraRia
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports System.Globalization
Imports System.IO

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim _HomePersonnel_ As ButtonTool = New ButtonTool("Personnel")
        Dim Appearance1 As Appearance = New Appearance
        Dim _HomePayroll_ As ButtonTool = New ButtonTool("Payroll")
        Dim Appearance2 As Appearance = New Appearance
        Dim _HomePerformance_ As ButtonTool = New ButtonTool("P11 Management")
        Dim Appearance3 As Appearance = New Appearance
        Dim _HomeRecruitment_ As ButtonTool = New ButtonTool("Recruitment")
        Dim Appearance4 As Appearance = New Appearance
        Dim _HomeStaffDevelop_ As ButtonTool = New ButtonTool("Staff Development")
        Dim Appearance5 As Appearance = New Appearance
        Dim _HomeAccidents_ As ButtonTool = New ButtonTool("Accident Recording")
        Dim Appearance6 As Appearance = New Appearance
        Dim _HomeHESA_ As ButtonTool = New ButtonTool("HESA")
        Dim Appearance7 As Appearance = New Appearance
        Dim _HomeSIR_ As ButtonTool = New ButtonTool("SIR")
        Dim Appearance8 As Appearance = New Appearance
        Dim _HomeWorkflow_ As ButtonTool = New ButtonTool("Workflow")
        Dim Appearance9 As Appearance = New Appearance
        Dim _HomePDF_ As ButtonTool = New ButtonTool("PDF Management")
        Dim Appearance10 As Appearance = New Appearance
        Dim _HomeSecurity_ As ButtonTool = New ButtonTool("Security Badges")
        Dim Appearance11 As Appearance = New Appearance
        Dim _HomeSysSetup_ As ButtonTool = New ButtonTool("SYSTEM")
        Dim Appearance12 As Appearance = New Appearance
        Dim _queriesSelect_ As ButtonTool = New ButtonTool("queriesSelect")
        Dim _hrRecordNew_ As ButtonTool = New ButtonTool("hrRecordNew")
        Dim Appearance13 As Appearance = New Appearance
        Dim _queriesQueries_ As ComboBoxTool = New ComboBoxTool("queriesQueries")
        Dim ValueList1 As ValueList = New ValueList(0)
        Dim _queriesOptions_ As ButtonTool = New ButtonTool("queriesOptions")
        Dim Appearance14 As Appearance = New Appearance
        Dim _queriesExceptions_ As ButtonTool = New ButtonTool("queriesExceptions")
        Dim Appearance15 As Appearance = New Appearance
        Dim _hrRecordShowOptions_ As StateButtonTool = New StateButtonTool("hrRecordShowOptions", "")
        Dim _hrRecordEdit_ As ButtonTool = New ButtonTool("hrRecordEdit")
        Dim Appearance16 As Appearance = New Appearance
        Dim _hrRecordDelete_ As ButtonTool = New ButtonTool("hrRecordDelete")
        Dim Appearance17 As Appearance = New Appearance
        Dim _hrRecordView_ As ButtonTool = New ButtonTool("hrRecordView")
        Dim Appearance18 As Appearance = New Appearance
        Dim _hrRecordNotesEdit_ As ButtonTool = New ButtonTool("hrRecordNotesEdit")
        Dim Appearance19 As Appearance = New Appearance
        Dim _hrRecordDiary_ As ButtonTool = New ButtonTool("hrRecordDiary")
        Dim _hrRecordAttach_ As ButtonTool = New ButtonTool("hrRecordAttach")
        Dim Appearance20 As Appearance = New Appearance
        Dim _hrRecordEmployeeSearch_ As ButtonTool = New ButtonTool("hrRecordEmployeeSearch")
        Dim Appearance21 As Appearance = New Appearance
        Dim _modulesAttach_ As ButtonTool = New ButtonTool("modulesAttach")
        Dim Appearance22 As Appearance = New Appearance
        Dim _modulesNotesEdit_ As ButtonTool = New ButtonTool("modulesNotesEdit")
        Dim Appearance23 As Appearance = New Appearance
        Dim _modulesSearch_ As ButtonTool = New ButtonTool("modulesSearch")
        Dim Appearance24 As Appearance = New Appearance
        Dim _hrRecordGridDefine_ As ButtonTool = New ButtonTool("hrRecordGridDefine")
        Dim Appearance25 As Appearance = New Appearance
        Dim _hrRecordGridSave_ As ButtonTool = New ButtonTool("hrRecordGridSave")
        Dim Appearance26 As Appearance = New Appearance
        Dim _hrRecordGridPrint_ As ButtonTool = New ButtonTool("hrRecordGridPrint")
        Dim Appearance27 As Appearance = New Appearance
        Dim _hrRecordGridPrintPreview_ As ButtonTool = New ButtonTool("hrRecordGridPrintPreview")
        Dim Appearance28 As Appearance = New Appearance
        Dim _hrRecordGridExpandAll_ As ButtonTool = New ButtonTool("hrRecordGridExpandAll")
        Dim Appearance29 As Appearance = New Appearance
        Dim _hrRecordGridCollapseAll_ As ButtonTool = New ButtonTool("hrRecordGridCollapseAll")
        Dim Appearance30 As Appearance = New Appearance
        Dim _SesscondBtn_ As ButtonTool = New ButtonTool("SESSCON")
        Dim Appearance31 As Appearance = New Appearance
        Dim _queriesExports_ As ButtonTool = New ButtonTool("queriesExports")
        Dim Appearance32 As Appearance = New Appearance
        Dim _queriesHrCard_ As ButtonTool = New ButtonTool("queriesHRCard")
        Dim Appearance33 As Appearance = New Appearance
        Dim _queriesSearch_ As ButtonTool = New ButtonTool("queriesSearch")
        Dim Appearance34 As Appearance = New Appearance
        Dim _queriesMe_ As StateButtonTool = New StateButtonTool("queriesMe", "queriesUsers")
        Dim _queriesOtherUsers_ As StateButtonTool = New StateButtonTool("queriesOtherUsers", "queriesUsers")
        Dim _hrRecordShowNotes_ As StateButtonTool = New StateButtonTool("hrRecordShowNotes", "")
        Dim _hrRecordPhotograph_ As StateButtonTool = New StateButtonTool("hrRecordPhotograph", "")
        Dim _OCCSICK_ As ButtonTool = New ButtonTool("OCC_SICK")
        Dim Appearance35 As Appearance = New Appearance
        Dim _dashboardSettings_ As ButtonTool = New ButtonTool("dashboardSettings")
        Dim Appearance36 As Appearance = New Appearance
        Dim _queriesEdit_ As ButtonTool = New ButtonTool("queriesEdit")
        Dim Appearance37 As Appearance = New Appearance
        Dim _queriesDelete_ As ButtonTool = New ButtonTool("queriesDelete")
        Dim Appearance38 As Appearance = New Appearance
        Dim _modulesNew_ As ButtonTool = New ButtonTool("modulesNew")
        Dim Appearance39 As Appearance = New Appearance
        Dim _modulesEdit_ As ButtonTool = New ButtonTool("modulesEdit")
        Dim Appearance40 As Appearance = New Appearance
        Dim _modulesDelete_ As ButtonTool = New ButtonTool("modulesDelete")
        Dim Appearance41 As Appearance = New Appearance
        Dim _modulesView_ As ButtonTool = New ButtonTool("modulesView")
        Dim Appearance42 As Appearance = New Appearance
        Dim _queriesViewRecord_ As ButtonTool = New ButtonTool("queriesViewRecord")
        Dim Appearance43 As Appearance = New Appearance
        Dim _queriesGridDefine_ As ButtonTool = New ButtonTool("queriesGridDefine")
        Dim Appearance44 As Appearance = New Appearance
        Dim _queriesGridSave_ As ButtonTool = New ButtonTool("queriesGridSave")
        Dim Appearance45 As Appearance = New Appearance
        Dim _queriesGridPrint_ As ButtonTool = New ButtonTool("queriesGridPrint")
        Dim Appearance46 As Appearance = New Appearance
        Dim _queriesGridPrintPreview_ As ButtonTool = New ButtonTool("queriesGridPrintPreview")
        Dim Appearance47 As Appearance = New Appearance
        Dim _queriesGridExpandAll_ As ButtonTool = New ButtonTool("queriesGridExpandAll")
        Dim Appearance48 As Appearance = New Appearance
        Dim _queriesGridCollapseAll_ As ButtonTool = New ButtonTool("queriesGridCollapseAll")
        Dim Appearance49 As Appearance = New Appearance
        Dim _modulesGridDefine_ As ButtonTool = New ButtonTool("modulesGridDefine")
        Dim Appearance50 As Appearance = New Appearance
        Dim _modulesGridPrint_ As ButtonTool = New ButtonTool("modulesGridPrint")
        Dim Appearance51 As Appearance = New Appearance
        Dim _modulesGridPrintPreview_ As ButtonTool = New ButtonTool("modulesGridPrintPreview")
        Dim Appearance52 As Appearance = New Appearance
        Dim _modulesGridExpandAll_ As ButtonTool = New ButtonTool("modulesGridExpandAll")
        Dim Appearance53 As Appearance = New Appearance
        Dim _modulesGridCollapseAll_ As ButtonTool = New ButtonTool("modulesGridCollapseAll")
        Dim Appearance54 As Appearance = New Appearance
        Dim _modulesClose_ As ButtonTool = New ButtonTool("modulesClose")
        Dim Appearance55 As Appearance = New Appearance
        Dim _Preferences_ As ButtonTool = New ButtonTool("Preferences")
        Dim Appearance56 As Appearance = New Appearance
        Dim _Exit_ As ButtonTool = New ButtonTool("Exit")
        Dim _modulesNotesShow_ As StateButtonTool = New StateButtonTool("modulesNotesShow", "")
        Dim _hrRecordOfficeExcel_ As ButtonTool = New ButtonTool("hrRecordOfficeExcel")
        Dim Appearance57 As Appearance = New Appearance
        Dim _hrRecordEmployeeSummary_ As PopupGalleryTool = New PopupGalleryTool("hrRecordEmployeeSummary")
        Dim _queriesOfficeWord_ As ButtonTool = New ButtonTool("queriesOfficeWord")
        Dim Appearance58 As Appearance = New Appearance
        Dim _queriesOfficeExcel_ As ButtonTool = New ButtonTool("queriesOfficeExcel")
        Dim Appearance59 As Appearance = New Appearance
        Dim _modulesOfficeWord_ As ButtonTool = New ButtonTool("modulesOfficeWord")
        Dim Appearance60 As Appearance = New Appearance
        Dim _modulesOfficeExcel_ As ButtonTool = New ButtonTool("modulesOfficeExcel")
        Dim Appearance61 As Appearance = New Appearance
        Dim _queriesView_ As ButtonTool = New ButtonTool("queriesView")
        Dim Appearance62 As Appearance = New Appearance
        Dim _hrRecordOfficeWord_ As PopupMenuTool = New PopupMenuTool("hrRecordOfficeWord")
        Dim Appearance63 As Appearance = New Appearance
        Dim _hrRecordCopyAddrToWord1_ As ButtonTool = New ButtonTool("hrRecordCopyAddrToWord")
        Dim _hrRecordCopyAddrToWord_ As ButtonTool = New ButtonTool("hrRecordCopyAddrToWord")
        Dim _dashboardMenu_ As PopupMenuTool = New PopupMenuTool("dashboardMenu")
        Dim Appearance64 As Appearance = New Appearance
        Dim _modulesGridSave_ As ButtonTool = New ButtonTool("modulesGridSave")
        Dim Appearance65 As Appearance = New Appearance
        Dim _homeEmployeeSelect_ As ButtonTool = New ButtonTool("homeEmployeeSelect")
        Dim Appearance66 As Appearance = New Appearance
        Dim _queriesGridEmployeeSelect_ As ButtonTool = New ButtonTool("queriesGridEmployeeSelect")
        Dim Appearance67 As Appearance = New Appearance
        Dim _hrRecordGridEmployeeSelect As ButtonTool = New ButtonTool("hrRecordGridEmployeeSelect")
        Dim Appearance68 As Appearance = New Appearance
        Dim _modulesGridEmployeeSelect_ As ButtonTool = New ButtonTool("modulesGridEmployeeSelect")
        Dim Appearance69 As Appearance = New Appearance
        Dim _hrRecordShowEmployeeSummary_ As StateButtonTool = New StateButtonTool("hrRecordShowEmployeeSummary", "")
        Dim _helpButton_ As ButtonTool = New ButtonTool("helpButton")
        Dim Appearance70 As Appearance = New Appearance
        Dim _modulesWFStatus_ As ComboBoxTool = New ComboBoxTool("modulesWFStatus")
        Dim ValueList2 As ValueList = New ValueList(0)
        Dim _modulesChangeWFStatus_ As ButtonTool = New ButtonTool("modulesChangeWFStatus")
        Dim _RecordListBtn_ As ButtonTool = New ButtonTool("hrRecordShowEmployeeGrid")
        Dim Appearance71 As Appearance = New Appearance
        Dim _formSave_ As ButtonTool = New ButtonTool("formSave")
        Dim Appearance72 As Appearance = New Appearance
        Dim _formClose_ As ButtonTool = New ButtonTool("formClose")
        Dim Appearance73 As Appearance = New Appearance
        Dim _formPDF_ As ButtonTool = New ButtonTool("formPDF")
        Dim Appearance74 As Appearance = New Appearance
        Dim _formAlso_ As ButtonTool = New ButtonTool("formAlso")
        Dim _hrRecordShowUDFs_ As StateButtonTool = New StateButtonTool("hrRecordShowUDFs", "")
        Dim _hrRecordWorkflow_ As ButtonTool = New ButtonTool("hrRecordWorkflow")
        Dim Appearance75 As Appearance = New Appearance
        Dim _diaryReviewToday_ As StateButtonTool = New StateButtonTool("diaryReviewToday", "diaryReviewDateRange")
        Dim _diaryReviewThisWeek_ As StateButtonTool = New StateButtonTool("diaryReviewThisWeek", "diaryReviewDateRange")
        Dim _diaryReviewThisMonth_ As StateButtonTool = New StateButtonTool("diaryReviewThisMonth", "diaryReviewDateRange")
        Dim _diaryReviewCustom_ As StateButtonTool = New StateButtonTool("diaryReviewCustom", "diaryReviewDateRange")
        Dim _diaryReviewCustomStartDate_ As ControlContainerTool = New ControlContainerTool("diaryReviewCustomStartDate")
        Dim _diaryReviewDetails_ As ButtonTool = New ButtonTool("diaryReviewDetails")
        Dim Appearance76 As Appearance = New Appearance
        Dim _diaryReviewNotes_ As ButtonTool = New ButtonTool("diaryReviewNotes")
        Dim Appearance77 As Appearance = New Appearance
        Dim _diaryReviewReview_ As ButtonTool = New ButtonTool("diaryReviewReview")
        Dim _diaryReviewCustomEndDate_ As ControlContainerTool = New ControlContainerTool("diaryReviewCustomEndDate")
        Dim _diaryReviewCustomDateSearch_ As ButtonTool = New ButtonTool("diaryReviewCustomDateSearch")
        Dim Appearance78 As Appearance = New Appearance
        Dim _hrRecordLinkedEmployeeMenu_ As PopupMenuTool = New PopupMenuTool("hrRecordLinkedEmployeeMenu")
        Dim Appearance79 As Appearance = New Appearance
        Dim _hrRecordEmployeeFilter_ As TextBoxTool = New TextBoxTool("hrRecordEmployeeFilter")
        Dim _homeDashboardRefresh_ As ButtonTool = New ButtonTool("homeDashboardRefresh")
        Dim Appearance80 As Appearance = New Appearance
        Dim _queriesNew_ As PopupMenuTool = New PopupMenuTool("queriesNew")
        Dim Appearance81 As Appearance = New Appearance
        Dim _queriesNewSQL_ As ButtonTool = New ButtonTool("queriesNewSQL")
        Dim _queriesNewAF_ As ButtonTool = New ButtonTool("queriesNewAF")
        Dim _queriesNewSSRSReport_ As ButtonTool = New ButtonTool("queriesNewSSRSReport")
        Dim _queriesNewSQL1_ As ButtonTool = New ButtonTool("queriesNewSQL")
        Dim _queriesNewAF1_ As ButtonTool = New ButtonTool("queriesNewAF")
        Dim _ChangePasswordBtn_ As ButtonTool = New ButtonTool("ChangePassword")
        Dim _queriesNewSSRSReport1_ As ButtonTool = New ButtonTool("queriesNewSSRSReport")
        Dim _queriesRefresh_ As ButtonTool = New ButtonTool("queriesRefresh")
        Dim Appearance82 As Appearance = New Appearance
        Dim _formAttachment_ As ButtonTool = New ButtonTool("formAttachment")
        Dim Appearance83 As Appearance = New Appearance
        Dim _hrRecordEmployeeDiary_ As PopupControlContainerTool = New PopupControlContainerTool("hrRecordEmployeeDiary")
        Dim Appearance84 As Appearance = New Appearance
        Dim _queriesEditRecord_ As ButtonTool = New ButtonTool("queriesEditRecord")
        Dim Appearance85 As Appearance = New Appearance
        Dim _SysAdminBtn_ As ButtonTool = New ButtonTool("SysAdmin")
        Dim Appearance86 As Appearance = New Appearance
        Dim _HRRecFilterSearch_ As ButtonTool = New ButtonTool("HRRecFilterSearch")
        Dim _QRecFilterSearch_ As ButtonTool = New ButtonTool("QRecFilterSearch")
        Dim _queriesPrintCrystal_ As ButtonTool = New ButtonTool("queriesPrintCrystal")
        Dim _queriesFilterDDL_ As ComboBoxTool = New ComboBoxTool("queriesFilterDDL")
        Dim ValueList3 As ValueList = New ValueList(0)
        Dim _queriesAdvOptions_ As ButtonTool = New ButtonTool("queriesAdvOptions")
        Dim _MRecFilterSearch_ As ButtonTool = New ButtonTool("MRecFilterSearch")
        Dim _formETeach_ As ButtonTool = New ButtonTool("formETeach")
        Dim Appearance87 As Appearance = New Appearance
        Dim _Application_ As ButtonTool = New ButtonTool("Application")
        Dim Appearance88 As Appearance = New Appearance
        Dim _performBtn_ As ButtonTool = New ButtonTool("performBtn")
        Dim Appearance89 As Appearance = New Appearance
        Dim _txtSearchBureau_ As TextBoxTool = New TextBoxTool("txtSearchBureau")
        Dim _btnSearchBureau_ As ButtonTool = New ButtonTool("btnSearchBureau")
        Dim Appearance90 As Appearance = New Appearance
        Dim _btnSelectAll_ As ButtonTool = New ButtonTool("btnSelectAll")
        Dim Appearance91 As Appearance = New Appearance
        Dim _btnDeselectAll_ As ButtonTool = New ButtonTool("btnDeselectAll")
        Dim Appearance92 As Appearance = New Appearance
        Dim _ChangeSchoolBtn_ As ButtonTool = New ButtonTool("ChangeSchool")
        Dim _formGetGot_ As ButtonTool = New ButtonTool("formGetGot")
        Dim Appearance93 As Appearance = New Appearance
        Dim _featureToggle_ As ButtonTool = New ButtonTool("Feature Toggles")
        Dim Appearance94 As Appearance = New Appearance
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmMain))
        Appearance1.Image = My.Resources.Resources.personnel
        _HomePersonnel_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        _HomePersonnel_.SharedPropsInternal.Caption = "Personnel"
        _HomePersonnel_.SharedPropsInternal.Category = "Home"
        _HomePersonnel_.SharedPropsInternal.ToolTipText = "Maintain records of past, current, and new employees."
        _HomePersonnel_.SharedPropsInternal.ToolTipTitle = "Personnel"
        Appearance2.Image = My.Resources.Resources.payroll
        _HomePayroll_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance2
        _HomePayroll_.SharedPropsInternal.Caption = "Payroll"
        _HomePayroll_.SharedPropsInternal.Category = "Home"
        _HomePayroll_.SharedPropsInternal.ToolTipText = "Manage your payroll and pay your employees."
        _HomePayroll_.SharedPropsInternal.ToolTipTitle = "Payroll"
        Appearance3.Image = My.Resources.Resources.P11
        _HomePerformance_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        _HomePerformance_.SharedPropsInternal.Caption = "P11 Management"
        _HomePerformance_.SharedPropsInternal.Category = "Home"
        _HomePerformance_.SharedPropsInternal.Visible = False
        Appearance4.Image = My.Resources.Resources.recruitment
        _HomeRecruitment_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        _HomeRecruitment_.SharedPropsInternal.Caption = "Recruitment"
        _HomeRecruitment_.SharedPropsInternal.Category = "Home"
        _HomeRecruitment_.SharedPropsInternal.ToolTipText = "Manage your recruitment and appoint employees."
        _HomeRecruitment_.SharedPropsInternal.ToolTipTitle = "Recruitment"
        Appearance5.Image = My.Resources.Resources.staff_development
        _HomeStaffDevelop_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        _HomeStaffDevelop_.SharedPropsInternal.Caption = "Staff Development"
        _HomeStaffDevelop_.SharedPropsInternal.Category = "Home"
        _HomeStaffDevelop_.SharedPropsInternal.ToolTipText = "Manage staff training, achievement and appraisals."
        _HomeStaffDevelop_.SharedPropsInternal.ToolTipTitle = "Staff Development"
        Appearance6.Image = My.Resources.Resources.accident_recording
        _HomeAccidents_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        _HomeAccidents_.SharedPropsInternal.Caption = "Accident Recording"
        _HomeAccidents_.SharedPropsInternal.Category = "Home"
        _HomeAccidents_.SharedPropsInternal.ToolTipText = "Record and report accidents."
        _HomeAccidents_.SharedPropsInternal.ToolTipTitle = "Accident Recording"
        Appearance7.Image = My.Resources.Resources.HESA
        _HomeHESA_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        _HomeHESA_.SharedPropsInternal.Caption = "HESA"
        _HomeHESA_.SharedPropsInternal.Category = "Home"
        _HomeHESA_.SharedPropsInternal.ToolTipText = "Manage statistical collections for HE."
        _HomeHESA_.SharedPropsInternal.ToolTipTitle = "HESA"
        Appearance8.Image = My.Resources.Resources.SIR
        _HomeSIR_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        _HomeSIR_.SharedPropsInternal.Caption = "SIR"
        _HomeSIR_.SharedPropsInternal.Category = "Home"
        _HomeSIR_.SharedPropsInternal.ToolTipText = "Manage statistical collections for FE."
        _HomeSIR_.SharedPropsInternal.ToolTipTitle = "SIR"
        Appearance9.Image = My.Resources.Resources.workflow
        _HomeWorkflow_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        _HomeWorkflow_.SharedPropsInternal.Caption = "Workflow"
        _HomeWorkflow_.SharedPropsInternal.Category = "Home"
        _HomeWorkflow_.SharedPropsInternal.ToolTipText = "Automate HR business procedures and activities."
        _HomeWorkflow_.SharedPropsInternal.ToolTipTitle = "Workflow"
        Appearance10.Image = My.Resources.Resources.pdf
        _HomePDF_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance10
        _HomePDF_.SharedPropsInternal.Caption = "PDF Adaptor"
        _HomePDF_.SharedPropsInternal.Category = "Home"
        _HomePDF_.SharedPropsInternal.ToolTipText = "Manage, create, and share PDF information."
        _HomePDF_.SharedPropsInternal.ToolTipTitle = "PDF Adaptor"
        Appearance11.Image = My.Resources.Resources.Security_Badges
        _HomeSecurity_.SharedPropsInternal.AppearancesLarge.Appearance = Appearance11
        _HomeSecurity_.SharedPropsInternal.Caption = "ID Security"
        _HomeSecurity_.SharedPropsInternal.Category = "Home"
        _HomeSecurity_.SharedPropsInternal.ToolTipText = "Print security badges."
        _HomeSecurity_.SharedPropsInternal.ToolTipTitle = "ID Security"
        _HomeSecurity_.SharedPropsInternal.Visible = False
        Appearance12.Image = My.Resources.Resources.utilities
        _HomeSysSetup_.SharedPropsInternal.AppearancesLarge.Appearance = Appearance12
        _HomeSysSetup_.SharedPropsInternal.Caption = "System Setup"
        _HomeSysSetup_.SharedPropsInternal.Category = "Home"
        _HomeSysSetup_.SharedPropsInternal.ToolTipText = "Configure the system and control access."
        _HomeSysSetup_.SharedPropsInternal.ToolTipTitle = "System Setup"
        _queriesSelect_.SharedPropsInternal.Caption = "Select"
        _queriesSelect_.SharedPropsInternal.Category = "Queries"
        _queriesSelect_.SharedPropsInternal.ToolTipText = "Select the highlighted employee record. "
        _queriesSelect_.SharedPropsInternal.ToolTipTitle = "Select"
        Appearance13.Image = My.Resources.Resources.new_record
        _hrRecordNew_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        _hrRecordNew_.SharedPropsInternal.Caption = "New"
        _hrRecordNew_.SharedPropsInternal.Category = "HR Record"
        _hrRecordNew_.SharedPropsInternal.Enabled = False
        _hrRecordNew_.SharedPropsInternal.ToolTipText = "Create a new record."
        _hrRecordNew_.SharedPropsInternal.ToolTipTitle = "New"
        _queriesQueries_.SharedPropsInternal.Caption = "Queries"
        _queriesQueries_.SharedPropsInternal.Category = "Queries"
        ValueList1.PreferredDropDownSize = New Size(0, 0)
        _queriesQueries_.ValueList = ValueList1
        Appearance14.Image = My.Resources.Resources.options
        _queriesOptions_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        _queriesOptions_.SharedPropsInternal.Caption = "Options"
        _queriesOptions_.SharedPropsInternal.Category = "Queries"
        _queriesOptions_.SharedPropsInternal.ToolTipText = "Copy or export the selected query, or import a query."
        _queriesOptions_.SharedPropsInternal.ToolTipTitle = "Options"
        Appearance15.Image = My.Resources.Resources.exceptions
        _queriesExceptions_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
        _queriesExceptions_.SharedPropsInternal.Caption = "Exceptions"
        _queriesExceptions_.SharedPropsInternal.Category = "Queries"
        _queriesExceptions_.SharedPropsInternal.Enabled = False
        _queriesExceptions_.SharedPropsInternal.ToolTipText = "Select a query that selects a set of employees and a second query against which t" &
    "he set is compared. "
        _queriesExceptions_.SharedPropsInternal.ToolTipTitle = "Exceptions"
        _hrRecordShowOptions_.Checked = True
        _hrRecordShowOptions_.SharedPropsInternal.Caption = "Options"
        _hrRecordShowOptions_.SharedPropsInternal.Category = "HR Record"
        _hrRecordShowOptions_.SharedPropsInternal.ToolTipText = "Show or hide the commands in the Navigation Pane."
        _hrRecordShowOptions_.SharedPropsInternal.ToolTipTitle = "Options"
        _hrRecordShowOptions_.ToolbarDisplayStyle = StateButtonToolbarDisplayStyle.Glyph
        Appearance16.Image = My.Resources.Resources.edit_record
        _hrRecordEdit_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
        _hrRecordEdit_.SharedPropsInternal.Caption = "Edit"
        _hrRecordEdit_.SharedPropsInternal.Category = "HR Record"
        _hrRecordEdit_.SharedPropsInternal.Enabled = False
        _hrRecordEdit_.SharedPropsInternal.ToolTipText = "Edit the selected record."
        _hrRecordEdit_.SharedPropsInternal.ToolTipTitle = "Edit"
        Appearance17.Image = My.Resources.Resources.delete_record
        _hrRecordDelete_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
        _hrRecordDelete_.SharedPropsInternal.Caption = "Delete"
        _hrRecordDelete_.SharedPropsInternal.Category = "HR Record"
        _hrRecordDelete_.SharedPropsInternal.Enabled = False
        _hrRecordDelete_.SharedPropsInternal.ToolTipText = "Delete the selected record."
        _hrRecordDelete_.SharedPropsInternal.ToolTipTitle = "Delete"
        Appearance18.Image = My.Resources.Resources.print_preview
        _hrRecordView_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance18
        _hrRecordView_.SharedPropsInternal.Caption = "View"
        _hrRecordView_.SharedPropsInternal.Category = "HR Record"
        _hrRecordView_.SharedPropsInternal.Enabled = False
        _hrRecordView_.SharedPropsInternal.ToolTipText = "View the selected record."
        _hrRecordView_.SharedPropsInternal.ToolTipTitle = "View"
        Appearance19.Image = My.Resources.Resources.note
        _hrRecordNotesEdit_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance19
        _hrRecordNotesEdit_.SharedPropsInternal.Caption = "Notes"
        _hrRecordNotesEdit_.SharedPropsInternal.Category = "HR Record"
        _hrRecordNotesEdit_.SharedPropsInternal.Enabled = False
        _hrRecordNotesEdit_.SharedPropsInternal.ToolTipText = "Create or view a note for the selected record."
        _hrRecordNotesEdit_.SharedPropsInternal.ToolTipTitle = "Notes"
        _hrRecordDiary_.SharedPropsInternal.Caption = "Diary"
        _hrRecordDiary_.SharedPropsInternal.Category = "HR Record"
        _hrRecordDiary_.SharedPropsInternal.Enabled = False
        _hrRecordDiary_.SharedPropsInternal.ToolTipText = "Create or view a diary entry for the selected record in the grid."
        _hrRecordDiary_.SharedPropsInternal.ToolTipTitle = "Diary"
        Appearance20.Image = My.Resources.Resources.attachment
        _hrRecordAttach_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance20
        _hrRecordAttach_.SharedPropsInternal.Caption = "Attachments"
        _hrRecordAttach_.SharedPropsInternal.Category = "HR Record"
        _hrRecordAttach_.SharedPropsInternal.ToolTipText = "Attach documents to the selected record in the grid."
        _hrRecordAttach_.SharedPropsInternal.ToolTipTitle = "Attachments"
        Appearance21.Image = My.Resources.Resources.search
        _hrRecordEmployeeSearch_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance21
        _hrRecordEmployeeSearch_.SharedPropsInternal.Caption = "Search"
        _hrRecordEmployeeSearch_.SharedPropsInternal.Category = "HR Record"
        _hrRecordEmployeeSearch_.SharedPropsInternal.ToolTipText = "Search for and select an employee record."
        _hrRecordEmployeeSearch_.SharedPropsInternal.ToolTipTitle = "Search"
        Appearance22.Image = My.Resources.Resources.attachment
        _modulesAttach_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance22
        _modulesAttach_.SharedPropsInternal.Caption = "Attachments"
        _modulesAttach_.SharedPropsInternal.Category = "Modules"
        _modulesAttach_.SharedPropsInternal.Enabled = False
        _modulesAttach_.SharedPropsInternal.ToolTipText = "Attach documents to the selected record in the grid."
        _modulesAttach_.SharedPropsInternal.ToolTipTitle = "Attachments"
        Appearance23.Image = My.Resources.Resources.note
        _modulesNotesEdit_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance23
        _modulesNotesEdit_.SharedPropsInternal.Caption = "Notes"
        _modulesNotesEdit_.SharedPropsInternal.Category = "Modules"
        _modulesNotesEdit_.SharedPropsInternal.Enabled = False
        _modulesNotesEdit_.SharedPropsInternal.ToolTipText = "Create or view a note for the selected record."
        _modulesNotesEdit_.SharedPropsInternal.ToolTipTitle = "Notes"
        Appearance24.Image = My.Resources.Resources.search
        _modulesSearch_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance24
        _modulesSearch_.SharedPropsInternal.Caption = "Search"
        _modulesSearch_.SharedPropsInternal.Category = "Modules"
        Appearance25.Image = My.Resources.Resources.define
        _hrRecordGridDefine_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance25
        _hrRecordGridDefine_.SharedPropsInternal.Caption = "Define"
        _hrRecordGridDefine_.SharedPropsInternal.Category = "HR Record"
        _hrRecordGridDefine_.SharedPropsInternal.Enabled = False
        _hrRecordGridDefine_.SharedPropsInternal.ToolTipText = "Define the data to display in the grid."
        _hrRecordGridDefine_.SharedPropsInternal.ToolTipTitle = "Define"
        Appearance26.Image = My.Resources.Resources.save_grid
        _hrRecordGridSave_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance26
        _hrRecordGridSave_.SharedPropsInternal.Caption = "Save"
        _hrRecordGridSave_.SharedPropsInternal.Category = "HR Record"
        _hrRecordGridSave_.SharedPropsInternal.Enabled = False
        _hrRecordGridSave_.SharedPropsInternal.ToolTipText = "Save the current layout of the grid."
        _hrRecordGridSave_.SharedPropsInternal.ToolTipTitle = "Save"
        Appearance27.Image = My.Resources.Resources.print
        _hrRecordGridPrint_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance27
        _hrRecordGridPrint_.SharedPropsInternal.Caption = "Print"
        _hrRecordGridPrint_.SharedPropsInternal.Category = "HR Record"
        _hrRecordGridPrint_.SharedPropsInternal.Enabled = False
        _hrRecordGridPrint_.SharedPropsInternal.ToolTipText = "Print the data in the grid."
        _hrRecordGridPrint_.SharedPropsInternal.ToolTipTitle = "Print"
        Appearance28.Image = My.Resources.Resources.print_preview
        _hrRecordGridPrintPreview_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance28
        _hrRecordGridPrintPreview_.SharedPropsInternal.Caption = "Print Preview"
        _hrRecordGridPrintPreview_.SharedPropsInternal.Category = "HR Record"
        _hrRecordGridPrintPreview_.SharedPropsInternal.Enabled = False
        _hrRecordGridPrintPreview_.SharedPropsInternal.ToolTipText = "Preview the grid data before you print it."
        _hrRecordGridPrintPreview_.SharedPropsInternal.ToolTipTitle = "Print Preview"
        Appearance29.Image = My.Resources.Resources.expand_all
        _hrRecordGridExpandAll_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance29
        _hrRecordGridExpandAll_.SharedPropsInternal.Caption = "Expand"
        _hrRecordGridExpandAll_.SharedPropsInternal.Category = "HR Record"
        _hrRecordGridExpandAll_.SharedPropsInternal.Enabled = False
        _hrRecordGridExpandAll_.SharedPropsInternal.ToolTipText = "Make visible all the fields you have grouped by."
        _hrRecordGridExpandAll_.SharedPropsInternal.ToolTipTitle = "Expand"
        Appearance30.Image = My.Resources.Resources.collapse_all
        _hrRecordGridCollapseAll_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance30
        _hrRecordGridCollapseAll_.SharedPropsInternal.Caption = "Collapse"
        _hrRecordGridCollapseAll_.SharedPropsInternal.Category = "HR Record"
        _hrRecordGridCollapseAll_.SharedPropsInternal.Enabled = False
        _hrRecordGridCollapseAll_.SharedPropsInternal.ToolTipText = "Compress all the fields you have grouped by, and show only the primary field wit" &
    "hin which other fields are grouped."
        _hrRecordGridCollapseAll_.SharedPropsInternal.ToolTipTitle = "Collapse"
        Appearance31.Image = My.Resources.Resources.session_contracts
        _SesscondBtn_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance31
        _SesscondBtn_.SharedPropsInternal.Caption = "Session Contracts"
        _SesscondBtn_.SharedPropsInternal.Category = "Home"
        _SesscondBtn_.SharedPropsInternal.ToolTipText = "Manage the claims process for contracts or work schedules."
        _SesscondBtn_.SharedPropsInternal.ToolTipTitle = "Session Contracts"
        Appearance32.Image = My.Resources.Resources.export
        _queriesExports_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance32
        _queriesExports_.SharedPropsInternal.Caption = "Export"
        _queriesExports_.SharedPropsInternal.Category = "Queries"
        _queriesExports_.SharedPropsInternal.Enabled = False
        _queriesExports_.SharedPropsInternal.ToolTipText = "Set up, maintain and select links to documents, to save the query data in an inte" &
    "rim file and then copy that data to a final destination file and present it."
        _queriesExports_.SharedPropsInternal.ToolTipTitle = "Export"
        Appearance33.Image = My.Resources.Resources.hr_card
        _queriesHrCard_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance33
        _queriesHrCard_.SharedPropsInternal.Caption = "HR Card"
        _queriesHrCard_.SharedPropsInternal.Category = "Queries"
        _queriesHrCard_.SharedPropsInternal.Enabled = False
        _queriesHrCard_.SharedPropsInternal.ToolTipText = "View summary details for the record selected in the grid."
        _queriesHrCard_.SharedPropsInternal.ToolTipTitle = "HR Card"
        Appearance34.Image = My.Resources.Resources.search
        _queriesSearch_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance34
        _queriesSearch_.SharedPropsInternal.Caption = "Search"
        _queriesSearch_.SharedPropsInternal.Category = "Queries"
        _queriesSearch_.SharedPropsInternal.ToolTipText = "Search for and select a query."
        _queriesSearch_.SharedPropsInternal.ToolTipTitle = "Search"
        _queriesMe_.Checked = True
        _queriesMe_.OptionSetKey = "queriesUsers"
        _queriesMe_.SharedPropsInternal.Caption = "Me"
        _queriesMe_.SharedPropsInternal.Category = "Queries"
        _queriesMe_.SharedPropsInternal.ToolTipText = "Show only the queries I create."
        _queriesMe_.SharedPropsInternal.ToolTipTitle = "Me"
        _queriesOtherUsers_.OptionSetKey = "queriesUsers"
        _queriesOtherUsers_.SharedPropsInternal.Caption = "Other Users"
        _queriesOtherUsers_.SharedPropsInternal.Category = "Queries"
        _queriesOtherUsers_.SharedPropsInternal.ToolTipText = "Show only the queries created by others that I can use."
        _queriesOtherUsers_.SharedPropsInternal.ToolTipTitle = "Other Users"
        _hrRecordShowNotes_.Checked = True
        _hrRecordShowNotes_.SharedPropsInternal.Caption = "Notes"
        _hrRecordShowNotes_.SharedPropsInternal.Category = "HR Record"
        _hrRecordShowNotes_.SharedPropsInternal.Enabled = False
        _hrRecordShowNotes_.SharedPropsInternal.ToolTipText = "Show or hide notes for the selected employee."
        _hrRecordShowNotes_.SharedPropsInternal.ToolTipTitle = "Notes"
        _hrRecordShowNotes_.ToolbarDisplayStyle = StateButtonToolbarDisplayStyle.Glyph
        _hrRecordPhotograph_.SharedPropsInternal.Caption = "Photograph"
        _hrRecordPhotograph_.SharedPropsInternal.Category = "HR Record"
        _hrRecordPhotograph_.ToolbarDisplayStyle = StateButtonToolbarDisplayStyle.Glyph
        Appearance35.Image = My.Resources.Resources.occupational_sick
        _OCCSICK_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance35
        _OCCSICK_.SharedPropsInternal.Caption = "Occupational Sick"
        _OCCSICK_.SharedPropsInternal.Category = "Home"
        _OCCSICK_.SharedPropsInternal.ToolTipText = "Manage occupational sickness payments and entitlements."
        _OCCSICK_.SharedPropsInternal.ToolTipTitle = "Occupational Sick"
        Appearance36.Image = My.Resources.Resources.dashboard_settings
        _dashboardSettings_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance36
        _dashboardSettings_.SharedPropsInternal.Caption = "Dashboard Settings"
        _dashboardSettings_.SharedPropsInternal.Category = "AppButtonBar"
        _dashboardSettings_.SharedPropsInternal.ToolTipText = "Select items to display on the dashboard."
        _dashboardSettings_.SharedPropsInternal.ToolTipTitle = "Dashboard Settings"
        Appearance37.Image = My.Resources.Resources.edit_record
        _queriesEdit_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance37
        _queriesEdit_.SharedPropsInternal.Caption = "Edit"
        _queriesEdit_.SharedPropsInternal.Category = "Queries"
        _queriesEdit_.SharedPropsInternal.Enabled = False
        _queriesEdit_.SharedPropsInternal.ToolTipText = "Edit the selected query."
        _queriesEdit_.SharedPropsInternal.ToolTipTitle = "Edit"
        Appearance38.Image = My.Resources.Resources.delete_record
        _queriesDelete_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance38
        _queriesDelete_.SharedPropsInternal.Caption = "Delete"
        _queriesDelete_.SharedPropsInternal.Category = "Queries"
        _queriesDelete_.SharedPropsInternal.Enabled = False
        _queriesDelete_.SharedPropsInternal.ToolTipText = "Delete the selected query."
        _queriesDelete_.SharedPropsInternal.ToolTipTitle = "Delete"
        Appearance39.Image = My.Resources.Resources.new_record
        _modulesNew_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance39
        _modulesNew_.SharedPropsInternal.Caption = "New"
        _modulesNew_.SharedPropsInternal.Category = "Modules"
        _modulesNew_.SharedPropsInternal.Enabled = False
        _modulesNew_.SharedPropsInternal.ToolTipText = "Create a new record."
        _modulesNew_.SharedPropsInternal.ToolTipTitle = "New"
        Appearance40.Image = My.Resources.Resources.edit_record
        _modulesEdit_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance40
        _modulesEdit_.SharedPropsInternal.Caption = "Edit"
        _modulesEdit_.SharedPropsInternal.Category = "Modules"
        _modulesEdit_.SharedPropsInternal.Enabled = False
        _modulesEdit_.SharedPropsInternal.ToolTipText = "Edit the selected record."
        _modulesEdit_.SharedPropsInternal.ToolTipTitle = "Edit"
        Appearance41.Image = My.Resources.Resources.delete_record
        _modulesDelete_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance41
        _modulesDelete_.SharedPropsInternal.Caption = "Delete"
        _modulesDelete_.SharedPropsInternal.Category = "Modules"
        _modulesDelete_.SharedPropsInternal.Enabled = False
        _modulesDelete_.SharedPropsInternal.ToolTipText = "Delete the selected record."
        _modulesDelete_.SharedPropsInternal.ToolTipTitle = "Delete"
        Appearance42.Image = My.Resources.Resources.print_preview
        _modulesView_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance42
        _modulesView_.SharedPropsInternal.Caption = "View"
        _modulesView_.SharedPropsInternal.Category = "Modules"
        _modulesView_.SharedPropsInternal.Enabled = False
        _modulesView_.SharedPropsInternal.ToolTipText = "View the selected record."
        _modulesView_.SharedPropsInternal.ToolTipTitle = "View"
        Appearance43.Image = My.Resources.Resources.print_preview
        _queriesViewRecord_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance43
        _queriesViewRecord_.SharedPropsInternal.Caption = "View Record"
        _queriesViewRecord_.SharedPropsInternal.Category = "Queries"
        _queriesViewRecord_.SharedPropsInternal.Enabled = False
        _queriesViewRecord_.SharedPropsInternal.ToolTipText = "View the record selected in the grid."
        _queriesViewRecord_.SharedPropsInternal.ToolTipTitle = "View Record"
        Appearance44.Image = My.Resources.Resources.define
        _queriesGridDefine_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance44
        _queriesGridDefine_.SharedPropsInternal.Caption = "Define"
        _queriesGridDefine_.SharedPropsInternal.Category = "Queries"
        _queriesGridDefine_.SharedPropsInternal.Enabled = False
        _queriesGridDefine_.SharedPropsInternal.ToolTipText = "Define the data to display in the grid."
        _queriesGridDefine_.SharedPropsInternal.ToolTipTitle = "Define"
        Appearance45.Image = My.Resources.Resources.save_grid
        _queriesGridSave_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance45
        _queriesGridSave_.SharedPropsInternal.Caption = "Save"
        _queriesGridSave_.SharedPropsInternal.Category = "Queries"
        _queriesGridSave_.SharedPropsInternal.Enabled = False
        _queriesGridSave_.SharedPropsInternal.ToolTipText = "Save the current layout of the grid."
        _queriesGridSave_.SharedPropsInternal.ToolTipTitle = "Save"
        Appearance46.Image = My.Resources.Resources.print
        _queriesGridPrint_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance46
        _queriesGridPrint_.SharedPropsInternal.Caption = "Print"
        _queriesGridPrint_.SharedPropsInternal.Category = "Queries"
        _queriesGridPrint_.SharedPropsInternal.Enabled = False
        _queriesGridPrint_.SharedPropsInternal.ToolTipText = "Print the data in the grid."
        _queriesGridPrint_.SharedPropsInternal.ToolTipTitle = "Print"
        Appearance47.Image = My.Resources.Resources.print_preview
        _queriesGridPrintPreview_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance47
        _queriesGridPrintPreview_.SharedPropsInternal.Caption = "Print Preview"
        _queriesGridPrintPreview_.SharedPropsInternal.Category = "Queries"
        _queriesGridPrintPreview_.SharedPropsInternal.Enabled = False
        _queriesGridPrintPreview_.SharedPropsInternal.ToolTipText = "Preview the grid data before you print it."
        _queriesGridPrintPreview_.SharedPropsInternal.ToolTipTitle = "Print Preview"
        Appearance48.Image = My.Resources.Resources.expand_all
        _queriesGridExpandAll_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance48
        _queriesGridExpandAll_.SharedPropsInternal.Caption = "Expand"
        _queriesGridExpandAll_.SharedPropsInternal.Category = "Queries"
        _queriesGridExpandAll_.SharedPropsInternal.Enabled = False
        _queriesGridExpandAll_.SharedPropsInternal.ToolTipText = "Make visible all the fields you have grouped by."
        _queriesGridExpandAll_.SharedPropsInternal.ToolTipTitle = "Expand"
        Appearance49.Image = My.Resources.Resources.collapse_all
        _queriesGridCollapseAll_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance49
        _queriesGridCollapseAll_.SharedPropsInternal.Caption = "Collapse"
        _queriesGridCollapseAll_.SharedPropsInternal.Category = "Queries"
        _queriesGridCollapseAll_.SharedPropsInternal.Enabled = False
        _queriesGridCollapseAll_.SharedPropsInternal.ToolTipText = "Compress all the fields you have grouped by, and show only the primary field wit" &
    "hin which other fields are grouped."
        _queriesGridCollapseAll_.SharedPropsInternal.ToolTipTitle = "Collapse"
        Appearance50.Image = My.Resources.Resources.define
        _modulesGridDefine_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance50
        _modulesGridDefine_.SharedPropsInternal.Caption = "Define"
        _modulesGridDefine_.SharedPropsInternal.Category = "Modules"
        _modulesGridDefine_.SharedPropsInternal.Enabled = False
        _modulesGridDefine_.SharedPropsInternal.ToolTipText = "Define the data to display in the grid."
        _modulesGridDefine_.SharedPropsInternal.ToolTipTitle = "Define"
        Appearance51.Image = My.Resources.Resources.print
        _modulesGridPrint_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance51
        _modulesGridPrint_.SharedPropsInternal.Caption = "Print"
        _modulesGridPrint_.SharedPropsInternal.Category = "Modules"
        _modulesGridPrint_.SharedPropsInternal.Enabled = False
        _modulesGridPrint_.SharedPropsInternal.ToolTipText = "Print the data in the grid."
        _modulesGridPrint_.SharedPropsInternal.ToolTipTitle = "Print"
        Appearance52.Image = My.Resources.Resources.print_preview
        _modulesGridPrintPreview_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance52
        _modulesGridPrintPreview_.SharedPropsInternal.Caption = "Print Preview"
        _modulesGridPrintPreview_.SharedPropsInternal.Category = "Modules"
        _modulesGridPrintPreview_.SharedPropsInternal.Enabled = False
        _modulesGridPrintPreview_.SharedPropsInternal.ToolTipText = "Preview the grid data before you print it."
        _modulesGridPrintPreview_.SharedPropsInternal.ToolTipTitle = "Print Preview"
        Appearance53.Image = My.Resources.Resources.expand_all
        _modulesGridExpandAll_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance53
        _modulesGridExpandAll_.SharedPropsInternal.Caption = "Expand"
        _modulesGridExpandAll_.SharedPropsInternal.Category = "Modules"
        _modulesGridExpandAll_.SharedPropsInternal.Enabled = False
        _modulesGridExpandAll_.SharedPropsInternal.ToolTipText = "Make visible all the fields you have grouped by."
        _modulesGridExpandAll_.SharedPropsInternal.ToolTipTitle = "Expand"
        Appearance54.Image = My.Resources.Resources.collapse_all
        _modulesGridCollapseAll_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance54
        _modulesGridCollapseAll_.SharedPropsInternal.Caption = "Collapse"
        _modulesGridCollapseAll_.SharedPropsInternal.Category = "Modules"
        _modulesGridCollapseAll_.SharedPropsInternal.Enabled = False
        _modulesGridCollapseAll_.SharedPropsInternal.ToolTipText = "Compress all the fields you have grouped by, and show only the primary field wit" &
    "hin which other fields are grouped."
        _modulesGridCollapseAll_.SharedPropsInternal.ToolTipTitle = "Collapse"
        Appearance55.Image = My.Resources.Resources.close
        _modulesClose_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance55
        _modulesClose_.SharedPropsInternal.Caption = "Close"
        _modulesClose_.SharedPropsInternal.Category = "Modules"
        _modulesClose_.SharedPropsInternal.ToolTipText = "Close this ribbon and display the Home ribbon."
        _modulesClose_.SharedPropsInternal.ToolTipTitle = "Close"
        Appearance56.Image = My.Resources.Resources.preferences
        _Preferences_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance56
        _Preferences_.SharedPropsInternal.Caption = "Preferences"
        _Preferences_.SharedPropsInternal.Category = "AppButtonBar"
        _Preferences_.SharedPropsInternal.DisplayStyle = ToolDisplayStyle.ImageAndText
        _Preferences_.SharedPropsInternal.ToolTipText = "Configure Look and Feel"
        _Preferences_.SharedPropsInternal.ToolTipTitle = "Preferences"
        If Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location).Contains("Fernhill") Then
            _Exit_.SharedPropsInternal.Caption = "E&xit Catalyst"
        Else
            _Exit_.SharedPropsInternal.Caption = "E&xit PSPeople"
        End If
        _Exit_.SharedPropsInternal.Category = "AppMenu"
        _Exit_.SharedPropsInternal.DisplayStyle = ToolDisplayStyle.ImageAndText
        _modulesNotesShow_.Checked = True
        _modulesNotesShow_.SharedPropsInternal.Caption = "Notes"
        _modulesNotesShow_.SharedPropsInternal.Category = "Modules"
        _modulesNotesShow_.ToolbarDisplayStyle = StateButtonToolbarDisplayStyle.Glyph
        Appearance57.Image = My.Resources.Resources.excel
        _hrRecordOfficeExcel_.SharedPropsInternal.AppearancesLarge.Appearance = Appearance57
        _hrRecordOfficeExcel_.SharedPropsInternal.Caption = "Excel"
        _hrRecordOfficeExcel_.SharedPropsInternal.Category = "HR Record"
        _hrRecordOfficeExcel_.SharedPropsInternal.Enabled = False
        _hrRecordOfficeExcel_.SharedPropsInternal.ToolTipText = "Export the data in the grid to an Excel file."
        _hrRecordOfficeExcel_.SharedPropsInternal.ToolTipTitle = "Excel"
        _hrRecordEmployeeSummary_.DropDownArrowStyle = DropDownArrowStyle.Standard
        _hrRecordEmployeeSummary_.ItemSizeInPreview = New Size(48, 48)
        _hrRecordEmployeeSummary_.SharedPropsInternal.Category = "HR Record"
        _hrRecordEmployeeSummary_.ShowItemText = ShowGalleryItemText.SelectedItem
        _hrRecordEmployeeSummary_.ShowPreviewInRibbon = False
        Appearance58.Image = My.Resources.Resources.word
        _queriesOfficeWord_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance58
        _queriesOfficeWord_.SharedPropsInternal.Caption = "Word"
        _queriesOfficeWord_.SharedPropsInternal.Category = "Queries"
        _queriesOfficeWord_.SharedPropsInternal.Enabled = False
        _queriesOfficeWord_.SharedPropsInternal.ToolTipText = "Export the data in the grid to a Word file."
        _queriesOfficeWord_.SharedPropsInternal.ToolTipTitle = "Word"
        Appearance59.Image = My.Resources.Resources.excel
        _queriesOfficeExcel_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance59
        _queriesOfficeExcel_.SharedPropsInternal.Caption = "Excel"
        _queriesOfficeExcel_.SharedPropsInternal.Category = "Queries"
        _queriesOfficeExcel_.SharedPropsInternal.Enabled = False
        _queriesOfficeExcel_.SharedPropsInternal.ToolTipText = "Export the data in the grid to an Excel file."
        _queriesOfficeExcel_.SharedPropsInternal.ToolTipTitle = "Excel"
        Appearance60.Image = My.Resources.Resources.word
        _modulesOfficeWord_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance60
        _modulesOfficeWord_.SharedPropsInternal.Caption = "Word"
        _modulesOfficeWord_.SharedPropsInternal.Category = "Modules"
        _modulesOfficeWord_.SharedPropsInternal.Enabled = False
        _modulesOfficeWord_.SharedPropsInternal.ToolTipText = "Export the data in the grid to a Word file."
        _modulesOfficeWord_.SharedPropsInternal.ToolTipTitle = "Word"
        Appearance61.Image = My.Resources.Resources.excel
        _modulesOfficeExcel_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance61
        _modulesOfficeExcel_.SharedPropsInternal.Caption = "Excel"
        _modulesOfficeExcel_.SharedPropsInternal.Category = "Modules"
        _modulesOfficeExcel_.SharedPropsInternal.Enabled = False
        _modulesOfficeExcel_.SharedPropsInternal.ToolTipText = "Export the data in the grid to an Excel file."
        _modulesOfficeExcel_.SharedPropsInternal.ToolTipTitle = "Excel"
        Appearance62.Image = My.Resources.Resources.print_preview
        _queriesView_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance62
        _queriesView_.SharedPropsInternal.Caption = "View"
        _queriesView_.SharedPropsInternal.Category = "Queries"
        _queriesView_.SharedPropsInternal.Enabled = False
        _queriesView_.SharedPropsInternal.ToolTipText = "View the selected query."
        _queriesView_.SharedPropsInternal.ToolTipTitle = "View"
        _hrRecordOfficeWord_.DropDownArrowStyle = DropDownArrowStyle.Standard
        Appearance63.Image = My.Resources.Resources.word
        _hrRecordOfficeWord_.SharedPropsInternal.AppearancesLarge.Appearance = Appearance63
        _hrRecordOfficeWord_.SharedPropsInternal.Caption = "Word"
        _hrRecordOfficeWord_.SharedPropsInternal.Category = "HR Record"
        _hrRecordOfficeWord_.SharedPropsInternal.Enabled = False
        _hrRecordOfficeWord_.SharedPropsInternal.ToolTipText = "Export the data in the grid to a Word file."
        _hrRecordOfficeWord_.SharedPropsInternal.ToolTipTitle = "Word"
        _hrRecordOfficeWord_.Tools.AddRange(New ToolBase() {_hrRecordCopyAddrToWord1_})
        _hrRecordCopyAddrToWord_.SharedPropsInternal.Caption = "Create Letter"
        _hrRecordCopyAddrToWord_.SharedPropsInternal.Category = "HR Record"
        Appearance64.Image = My.Resources.Resources.dashboard_settings
        _dashboardMenu_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance64
        _dashboardMenu_.SharedPropsInternal.Caption = "Dashboard"
        _dashboardMenu_.SharedPropsInternal.Category = "AppMenu"
        _dashboardMenu_.SharedPropsInternal.Enabled = False
        Appearance65.Image = My.Resources.Resources.save_grid
        _modulesGridSave_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance65
        _modulesGridSave_.SharedPropsInternal.Caption = "Save"
        _modulesGridSave_.SharedPropsInternal.Category = "Modules"
        _modulesGridSave_.SharedPropsInternal.Enabled = False
        _modulesGridSave_.SharedPropsInternal.ToolTipText = "Save the current layout of the grid."
        _modulesGridSave_.SharedPropsInternal.ToolTipTitle = "Save"
        Appearance66.Image = My.Resources.Resources.employee_search
        _homeEmployeeSelect_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance66
        _homeEmployeeSelect_.SharedPropsInternal.Caption = "Select"
        _homeEmployeeSelect_.SharedPropsInternal.Category = "Home"
        _homeEmployeeSelect_.SharedPropsInternal.Enabled = False
        _homeEmployeeSelect_.SharedPropsInternal.ToolTipText = "Select the employee who matches the highlighted record."
        _homeEmployeeSelect_.SharedPropsInternal.ToolTipTitle = "Select"
        Appearance67.Image = My.Resources.Resources.employee_search
        _queriesGridEmployeeSelect_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance67
        _queriesGridEmployeeSelect_.SharedPropsInternal.Caption = "Select"
        _queriesGridEmployeeSelect_.SharedPropsInternal.Category = "Queries"
        _queriesGridEmployeeSelect_.SharedPropsInternal.Enabled = False
        _queriesGridEmployeeSelect_.SharedPropsInternal.ToolTipText = "Select the highlighted employee record."
        _queriesGridEmployeeSelect_.SharedPropsInternal.ToolTipTitle = "Select"
        Appearance68.Image = My.Resources.Resources.employee_search
        _hrRecordGridEmployeeSelect.SharedPropsInternal.AppearancesSmall.Appearance = Appearance68
        _hrRecordGridEmployeeSelect.SharedPropsInternal.Caption = "Select"
        _hrRecordGridEmployeeSelect.SharedPropsInternal.Category = "HR Record"
        _hrRecordGridEmployeeSelect.SharedPropsInternal.Enabled = False
        _hrRecordGridEmployeeSelect.SharedPropsInternal.ToolTipText = "Select the highlighted employee record."
        _hrRecordGridEmployeeSelect.SharedPropsInternal.ToolTipTitle = "Select"
        Appearance69.Image = My.Resources.Resources.employee_search
        _modulesGridEmployeeSelect_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance69
        _modulesGridEmployeeSelect_.SharedPropsInternal.Caption = "Select"
        _modulesGridEmployeeSelect_.SharedPropsInternal.Category = "Modules"
        _modulesGridEmployeeSelect_.SharedPropsInternal.Enabled = False
        _modulesGridEmployeeSelect_.SharedPropsInternal.ToolTipText = "Select the highlighted employee record."
        _modulesGridEmployeeSelect_.SharedPropsInternal.ToolTipTitle = "Select"
        _hrRecordShowEmployeeSummary_.Checked = True
        _hrRecordShowEmployeeSummary_.SharedPropsInternal.Caption = "Summary"
        _hrRecordShowEmployeeSummary_.SharedPropsInternal.Category = "HR Record"
        _hrRecordShowEmployeeSummary_.SharedPropsInternal.ToolTipText = "Show or hide summary details for the selected employee."
        _hrRecordShowEmployeeSummary_.SharedPropsInternal.ToolTipTitle = "Summary"
        _hrRecordShowEmployeeSummary_.ToolbarDisplayStyle = StateButtonToolbarDisplayStyle.Glyph
        Appearance70.Image = My.Resources.Resources.help
        _helpButton_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance70
        If Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location).Contains("Fernhill") Then
            _helpButton_.SharedPropsInternal.ToolTipText = "Get help using Catalyst."
            _helpButton_.SharedPropsInternal.ToolTipTitle = "Catalyst Help"
        Else
            _helpButton_.SharedPropsInternal.ToolTipText = "Get help using PSPeople."
            _helpButton_.SharedPropsInternal.ToolTipTitle = "PSPeople Help"
        End If
        _modulesWFStatus_.SharedPropsInternal.Category = "Modules"
        ValueList2.PreferredDropDownSize = New Size(0, 0)
        _modulesWFStatus_.ValueList = ValueList2
        _modulesChangeWFStatus_.SharedPropsInternal.Caption = "Change"
        _modulesChangeWFStatus_.SharedPropsInternal.Category = "Modules"
        Appearance71.Image = My.Resources.Resources.search
        _RecordListBtn_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance71
        _RecordListBtn_.SharedPropsInternal.Caption = "Search"
        _RecordListBtn_.SharedPropsInternal.Category = "HR Record"
        _RecordListBtn_.SharedPropsInternal.ToolTipText = "Display a list of employees."
        _RecordListBtn_.SharedPropsInternal.ToolTipTitle = "Employee List"
        Appearance72.Image = My.Resources.Resources.save
        _formSave_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance72
        _formSave_.SharedPropsInternal.Caption = "Save"
        _formSave_.SharedPropsInternal.Category = "Form"
        _formSave_.SharedPropsInternal.Tag = 2
        Appearance73.Image = My.Resources.Resources.close
        _formClose_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance73
        _formClose_.SharedPropsInternal.Caption = "Close"
        _formClose_.SharedPropsInternal.Category = "Form"
        _formClose_.SharedPropsInternal.Tag = 1
        Appearance74.Image = My.Resources.Resources.pdf
        _formPDF_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance74
        _formPDF_.SharedPropsInternal.Caption = "PDF"
        _formPDF_.SharedPropsInternal.Category = "Form"
        _formPDF_.SharedPropsInternal.Tag = 4
        _formAlso_.SharedPropsInternal.Caption = "Also"
        _formAlso_.SharedPropsInternal.Category = "Form"
        _hrRecordShowUDFs_.Checked = True
        _hrRecordShowUDFs_.SharedPropsInternal.Caption = "Custom"
        _hrRecordShowUDFs_.SharedPropsInternal.Category = "HR Record"
        _hrRecordShowUDFs_.SharedPropsInternal.ToolTipText = "Show or hide any custom fields."
        _hrRecordShowUDFs_.SharedPropsInternal.ToolTipTitle = "Custom"
        _hrRecordShowUDFs_.ToolbarDisplayStyle = StateButtonToolbarDisplayStyle.Glyph
        Appearance75.Image = My.Resources.Resources.workflow
        _hrRecordWorkflow_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance75
        _hrRecordWorkflow_.SharedPropsInternal.Caption = "Workflow"
        _hrRecordWorkflow_.SharedPropsInternal.Category = "HR Record"
        _hrRecordWorkflow_.SharedPropsInternal.Enabled = False
        _hrRecordWorkflow_.SharedPropsInternal.ToolTipText = "View active workflows on the selected record."
        _hrRecordWorkflow_.SharedPropsInternal.ToolTipTitle = "Workflow"
        _diaryReviewToday_.Checked = True
        _diaryReviewToday_.OptionSetKey = "diaryReviewDateRange"
        _diaryReviewToday_.SharedPropsInternal.Caption = "Today"
        _diaryReviewToday_.SharedPropsInternal.Category = "Diary"
        _diaryReviewToday_.ToolbarDisplayStyle = StateButtonToolbarDisplayStyle.Glyph
        _diaryReviewThisWeek_.OptionSetKey = "diaryReviewDateRange"
        _diaryReviewThisWeek_.SharedPropsInternal.Caption = "This Week"
        _diaryReviewThisWeek_.SharedPropsInternal.Category = "Diary"
        _diaryReviewThisWeek_.ToolbarDisplayStyle = StateButtonToolbarDisplayStyle.Glyph
        _diaryReviewThisMonth_.OptionSetKey = "diaryReviewDateRange"
        _diaryReviewThisMonth_.SharedPropsInternal.Caption = "This Month"
        _diaryReviewThisMonth_.SharedPropsInternal.Category = "Diary"
        _diaryReviewThisMonth_.ToolbarDisplayStyle = StateButtonToolbarDisplayStyle.Glyph
        _diaryReviewCustom_.OptionSetKey = "diaryReviewDateRange"
        _diaryReviewCustom_.SharedPropsInternal.Caption = "Custom"
        _diaryReviewCustom_.SharedPropsInternal.Category = "Diary"
        _diaryReviewCustom_.ToolbarDisplayStyle = StateButtonToolbarDisplayStyle.Glyph
        _diaryReviewCustomStartDate_.SharedPropsInternal.Caption = "Start Date"
        _diaryReviewCustomStartDate_.SharedPropsInternal.Category = "Diary"
        _diaryReviewCustomStartDate_.SharedPropsInternal.Enabled = False
        Appearance76.Image = My.Resources.Resources.edit_record
        _diaryReviewDetails_.SharedPropsInternal.AppearancesLarge.Appearance = Appearance76
        _diaryReviewDetails_.SharedPropsInternal.Caption = "Details"
        _diaryReviewDetails_.SharedPropsInternal.Category = "Diary"
        Appearance77.Image = My.Resources.Resources.note
        _diaryReviewNotes_.SharedPropsInternal.AppearancesLarge.Appearance = Appearance77
        _diaryReviewNotes_.SharedPropsInternal.Caption = "Notes"
        _diaryReviewNotes_.SharedPropsInternal.Category = "Diary"
        _diaryReviewReview_.SharedPropsInternal.Caption = "Review"
        _diaryReviewReview_.SharedPropsInternal.Category = "Diary"
        _diaryReviewCustomEndDate_.SharedPropsInternal.Caption = " End Date"
        _diaryReviewCustomEndDate_.SharedPropsInternal.Category = "Diary"
        _diaryReviewCustomEndDate_.SharedPropsInternal.Enabled = False
        Appearance78.Image = My.Resources.Resources.search
        _diaryReviewCustomDateSearch_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance78
        _diaryReviewCustomDateSearch_.SharedPropsInternal.Caption = "Search"
        _diaryReviewCustomDateSearch_.SharedPropsInternal.Category = "Diary"
        Appearance79.Image = My.Resources.Resources.link
        _hrRecordLinkedEmployeeMenu_.SharedPropsInternal.AppearancesLarge.Appearance = Appearance79
        _hrRecordLinkedEmployeeMenu_.SharedPropsInternal.Caption = "Linked"
        _hrRecordLinkedEmployeeMenu_.SharedPropsInternal.Category = "HR Record"
        _hrRecordLinkedEmployeeMenu_.SharedPropsInternal.ToolTipText = "Select from a list of employees linked to the current employee."
        _hrRecordLinkedEmployeeMenu_.SharedPropsInternal.ToolTipTitle = "Linked Employees"
        _hrRecordEmployeeFilter_.SharedPropsInternal.Category = "HR Record"
        _hrRecordEmployeeFilter_.SharedPropsInternal.Shortcut = Shortcut.CtrlF
        _hrRecordEmployeeFilter_.SharedPropsInternal.ToolTipText = "Search for and display details of employee records that contain the information y" &
    "ou specify."
        _hrRecordEmployeeFilter_.SharedPropsInternal.ToolTipTitle = "Search"
        Appearance80.Image = My.Resources.Resources.refresh
        _homeDashboardRefresh_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance80
        _homeDashboardRefresh_.SharedPropsInternal.Caption = "Refresh"
        _homeDashboardRefresh_.SharedPropsInternal.Category = "Home"
        _homeDashboardRefresh_.SharedPropsInternal.ToolTipText = "Refresh the contents of all dashboard items."
        _homeDashboardRefresh_.SharedPropsInternal.ToolTipTitle = "Refresh"
        _queriesNew_.DropDownArrowStyle = DropDownArrowStyle.Standard
        Appearance81.Image = My.Resources.Resources.new_record
        _queriesNew_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance81
        _queriesNew_.SharedPropsInternal.Caption = "New"
        _queriesNew_.SharedPropsInternal.Category = "Queries"
        _queriesNew_.SharedPropsInternal.ToolTipText = "Create a new query."
        _queriesNew_.SharedPropsInternal.ToolTipTitle = "New"
        _queriesNew_.Tools.AddRange(New ToolBase() {_queriesNewSQL_, _queriesNewAF_, _queriesNewSSRSReport_})
        _queriesNewSQL1_.SharedPropsInternal.Caption = "Custom SQL"
        _queriesNewSQL1_.SharedPropsInternal.Category = "Queries"
        _queriesNewAF1_.SharedPropsInternal.Caption = "Application Function"
        _queriesNewAF1_.SharedPropsInternal.Category = "Queries"
        _ChangePasswordBtn_.SharedPropsInternal.Caption = "Change Password"
        _ChangePasswordBtn_.SharedPropsInternal.Category = "AppMenu"
        _ChangePasswordBtn_.SharedPropsInternal.DisplayStyle = ToolDisplayStyle.ImageAndText
        _queriesNewSSRSReport1_.SharedPropsInternal.Caption = "SSRS Report"
        _queriesNewSSRSReport1_.SharedPropsInternal.Category = "Queries"
        _queriesNewSSRSReport1_.SharedPropsInternal.Visible = False
        Appearance82.Image = My.Resources.Resources.refresh
        _queriesRefresh_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance82
        _queriesRefresh_.SharedPropsInternal.Caption = "Refresh"
        _queriesRefresh_.SharedPropsInternal.Category = "Queries"
        _queriesRefresh_.SharedPropsInternal.ToolTipText = "Refresh the query list."
        _queriesRefresh_.SharedPropsInternal.ToolTipTitle = "Refresh"
        Appearance83.Image = My.Resources.Resources.attachment
        _formAttachment_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance83
        _formAttachment_.SharedPropsInternal.Caption = "Attachment"
        _formAttachment_.SharedPropsInternal.Category = "Form"
        _formAttachment_.SharedPropsInternal.Tag = 8
        Appearance84.Image = My.Resources.Resources.calendar
        _hrRecordEmployeeDiary_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance84
        _hrRecordEmployeeDiary_.SharedPropsInternal.Caption = "Diary"
        _hrRecordEmployeeDiary_.SharedPropsInternal.Category = "HR Record"
        Appearance85.Image = My.Resources.Resources.edit_record
        _queriesEditRecord_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance85
        _queriesEditRecord_.SharedPropsInternal.Caption = "Edit Record"
        _queriesEditRecord_.SharedPropsInternal.Category = "Queries"
        _queriesEditRecord_.SharedPropsInternal.Enabled = False
        Appearance86.Image = My.Resources.Resources.utilities
        _SysAdminBtn_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance86
        _SysAdminBtn_.SharedPropsInternal.Caption = "SysAdmin"
        _SysAdminBtn_.SharedPropsInternal.Category = "AppButtonBar"
        _SysAdminBtn_.SharedPropsInternal.DisplayStyle = ToolDisplayStyle.ImageAndText
        If Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location).Contains("Fernhill") Then
            _SysAdminBtn_.SharedPropsInternal.ToolTipText = "For use of Catalyst employees only."
            _SysAdminBtn_.SharedPropsInternal.ToolTipTitle = "Catalyst System Admin"
        Else
            _SysAdminBtn_.SharedPropsInternal.ToolTipText = "For use of PSPeople employees only."
            _SysAdminBtn_.SharedPropsInternal.ToolTipTitle = "PSPeople Admin"
        End If
        ValueList3.PreferredDropDownSize = New Size(0, 0)
        _queriesFilterDDL_.ValueList = ValueList3
        Appearance87.Image = My.Resources.Resources.eteach
        _formETeach_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance87
        _formETeach_.SharedPropsInternal.Caption = "eTeach"
        _formETeach_.SharedPropsInternal.Category = "Form"
        _formETeach_.SharedPropsInternal.CustomizerCaption = "Submit to eTeach"
        _formETeach_.SharedPropsInternal.Tag = 16
        Appearance88.Image = My.Resources.Resources.pointer
        _Application_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance88
        _Application_.SharedPropsInternal.Caption = "Application"
        _Application_.SharedPropsInternal.Category = "Modules"
        _Application_.SharedPropsInternal.CustomizerCaption = "Open application in browser"
        _Application_.SharedPropsInternal.Enabled = False
        _Application_.SharedPropsInternal.Tag = 32
        Appearance89.Image = My.Resources.Resources.setup
        _performBtn_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance89
        _performBtn_.SharedPropsInternal.Caption = "Processing"
        _performBtn_.SharedPropsInternal.Category = "Modules"
        Appearance90.Image = My.Resources.Resources.search
        _btnSearchBureau_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance90
        _btnSearchBureau_.SharedPropsInternal.Caption = "Search Payroll Organisations"
        Appearance91.Image = My.Resources.Resources.expand_all
        _btnSelectAll_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance91
        _btnSelectAll_.SharedPropsInternal.Caption = "Select All"
        _btnSelectAll_.SharedPropsInternal.Category = "Modules"
        Appearance92.Image = My.Resources.Resources.collapse_all
        _btnDeselectAll_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance92
        _btnDeselectAll_.SharedPropsInternal.Caption = "Deselect All"
        _btnDeselectAll_.SharedPropsInternal.Category = "Modules"
        _ChangeSchoolBtn_.SharedPropsInternal.Caption = "Change School"
        _ChangeSchoolBtn_.SharedPropsInternal.DisplayStyle = ToolDisplayStyle.ImageAndText
        Appearance93.Image = My.Resources.Resources.getgot
        _formGetGot_.SharedPropsInternal.AppearancesLarge.Appearance = Appearance93
        _formGetGot_.SharedPropsInternal.Caption = "GetGot"
        _formGetGot_.SharedPropsInternal.Category = "Form"
        _formGetGot_.SharedPropsInternal.CustomizerCaption = "Submit to GetGot"
        _formGetGot_.SharedPropsInternal.Tag = 64
        Appearance94.Image = My.Resources.Resources.setup
        _featureToggle_.SharedPropsInternal.AppearancesSmall.Appearance = Appearance94
        _featureToggle_.SharedPropsInternal.Caption = "Feature Toggles"
        If (HRGlobalVariables.CurrentUserSettings.CustomSQLCreator = True) Then
            MainToolbarManager.Tools.AddRange(New ToolBase() {_HomePersonnel_, _HomePayroll_, _HomePerformance_, _HomeRecruitment_, _HomeStaffDevelop_, _HomeAccidents_, _HomeHESA_, _HomeSIR_, _HomeWorkflow_, _HomePDF_, _HomeSecurity_, _HomeSysSetup_, _queriesSelect_, _hrRecordNew_, _queriesQueries_, _queriesOptions_, _queriesExceptions_, _hrRecordShowOptions_, _hrRecordEdit_, _hrRecordDelete_, _hrRecordView_, _hrRecordNotesEdit_, _hrRecordDiary_, _hrRecordAttach_, _hrRecordEmployeeSearch_, _modulesAttach_, _modulesNotesEdit_, _modulesSearch_, _hrRecordGridDefine_, _hrRecordGridSave_, _hrRecordGridPrint_, _hrRecordGridPrintPreview_, _hrRecordGridExpandAll_, _hrRecordGridCollapseAll_, _SesscondBtn_, _queriesExports_, _queriesHrCard_, _queriesSearch_, _queriesMe_, _queriesOtherUsers_, _hrRecordShowNotes_, _hrRecordPhotograph_, _OCCSICK_, _dashboardSettings_, _queriesEdit_, _queriesDelete_, _modulesNew_, _modulesEdit_, _modulesDelete_, _modulesView_, _queriesViewRecord_, _queriesGridDefine_, _queriesGridSave_, _queriesGridPrint_, _queriesGridPrintPreview_, _queriesGridExpandAll_, _queriesGridCollapseAll_, _modulesGridDefine_, _modulesGridPrint_, _modulesGridPrintPreview_, _modulesGridExpandAll_, _modulesGridCollapseAll_, _modulesClose_, _Preferences_, _Exit_, _modulesNotesShow_, _hrRecordOfficeExcel_, _hrRecordEmployeeSummary_, _queriesOfficeWord_, _queriesOfficeExcel_, _modulesOfficeWord_, _modulesOfficeExcel_, _queriesView_, _hrRecordOfficeWord_, _hrRecordCopyAddrToWord_, _dashboardMenu_, _modulesGridSave_, _homeEmployeeSelect_, _queriesGridEmployeeSelect_, _hrRecordGridEmployeeSelect, _modulesGridEmployeeSelect_, _hrRecordShowEmployeeSummary_, _helpButton_, _modulesWFStatus_, _modulesChangeWFStatus_, _RecordListBtn_, _formSave_, _formClose_, _formPDF_, _formAlso_, _hrRecordShowUDFs_, _hrRecordWorkflow_, _diaryReviewToday_, _diaryReviewThisWeek_, _diaryReviewThisMonth_, _diaryReviewCustom_, _diaryReviewCustomStartDate_, _diaryReviewDetails_, _diaryReviewNotes_, _diaryReviewReview_, _diaryReviewCustomEndDate_, _diaryReviewCustomDateSearch_, _hrRecordLinkedEmployeeMenu_, _hrRecordEmployeeFilter_, _homeDashboardRefresh_, _queriesNew_, _queriesNewSQL1_, _queriesNewAF1_, _ChangePasswordBtn_, _queriesNewSSRSReport1_, _queriesRefresh_, _formAttachment_, _hrRecordEmployeeDiary_, _queriesEditRecord_, _SysAdminBtn_, _HRRecFilterSearch_, _QRecFilterSearch_, _queriesPrintCrystal_, _queriesFilterDDL_, _queriesAdvOptions_, _MRecFilterSearch_, _formETeach_, _Application_, _performBtn_, _txtSearchBureau_, _btnSearchBureau_, _btnSelectAll_, _btnDeselectAll_, _ChangeSchoolBtn_, _formGetGot_, _featureToggle_})
        Else
            MainToolbarManager.Tools.AddRange(New ToolBase() {_HomePersonnel_, _HomePayroll_, _HomePerformance_, _HomeRecruitment_, _HomeStaffDevelop_, _HomeAccidents_, _HomeHESA_, _HomeSIR_, _HomeWorkflow_, _HomePDF_, _HomeSecurity_, _HomeSysSetup_, _queriesSelect_, _hrRecordNew_, _queriesQueries_, _queriesOptions_, _queriesExceptions_, _hrRecordShowOptions_, _hrRecordEdit_, _hrRecordDelete_, _hrRecordView_, _hrRecordNotesEdit_, _hrRecordDiary_, _hrRecordAttach_, _hrRecordEmployeeSearch_, _modulesAttach_, _modulesNotesEdit_, _modulesSearch_, _hrRecordGridDefine_, _hrRecordGridSave_, _hrRecordGridPrint_, _hrRecordGridPrintPreview_, _hrRecordGridExpandAll_, _hrRecordGridCollapseAll_, _SesscondBtn_, _queriesExports_, _queriesHrCard_, _queriesSearch_, _queriesMe_, _queriesOtherUsers_, _hrRecordShowNotes_, _hrRecordPhotograph_, _OCCSICK_, _dashboardSettings_, _queriesEdit_, _queriesDelete_, _modulesNew_, _modulesEdit_, _modulesDelete_, _modulesView_, _queriesViewRecord_, _queriesGridDefine_, _queriesGridSave_, _queriesGridPrint_, _queriesGridPrintPreview_, _queriesGridExpandAll_, _queriesGridCollapseAll_, _modulesGridDefine_, _modulesGridPrint_, _modulesGridPrintPreview_, _modulesGridExpandAll_, _modulesGridCollapseAll_, _modulesClose_, _Preferences_, _Exit_, _modulesNotesShow_, _hrRecordOfficeExcel_, _hrRecordEmployeeSummary_, _queriesOfficeWord_, _queriesOfficeExcel_, _modulesOfficeWord_, _modulesOfficeExcel_, _queriesView_, _hrRecordOfficeWord_, _hrRecordCopyAddrToWord_, _dashboardMenu_, _modulesGridSave_, _homeEmployeeSelect_, _queriesGridEmployeeSelect_, _hrRecordGridEmployeeSelect, _modulesGridEmployeeSelect_, _hrRecordShowEmployeeSummary_, _helpButton_, _modulesWFStatus_, _modulesChangeWFStatus_, _RecordListBtn_, _formSave_, _formClose_, _formPDF_, _formAlso_, _hrRecordShowUDFs_, _hrRecordWorkflow_, _diaryReviewToday_, _diaryReviewThisWeek_, _diaryReviewThisMonth_, _diaryReviewCustom_, _diaryReviewCustomStartDate_, _diaryReviewDetails_, _diaryReviewNotes_, _diaryReviewReview_, _diaryReviewCustomEndDate_, _diaryReviewCustomDateSearch_, _hrRecordLinkedEmployeeMenu_, _hrRecordEmployeeFilter_, _homeDashboardRefresh_, _queriesNew_, _queriesNewAF1_, _ChangePasswordBtn_, _queriesNewSSRSReport1_, _queriesRefresh_, _formAttachment_, _hrRecordEmployeeDiary_, _queriesEditRecord_, _SysAdminBtn_, _HRRecFilterSearch_, _QRecFilterSearch_, _queriesPrintCrystal_, _queriesFilterDDL_, _queriesAdvOptions_, _MRecFilterSearch_, _formETeach_, _Application_, _performBtn_, _txtSearchBureau_, _btnSearchBureau_, _btnSelectAll_, _btnDeselectAll_, _ChangeSchoolBtn_, _formGetGot_, _featureToggle_})
        End If
        _frmMain_Toolbars_Dock_Area_Left.AccessibleRole =
            System.Windows.Forms.AccessibleRole.Grouping
        _frmMain_Toolbars_Dock_Area_Left.BackColor =
            Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        _frmMain_Toolbars_Dock_Area_Left.DockedPosition =
            Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        _frmMain_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        _frmMain_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 4
        _frmMain_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 171)
        _frmMain_Toolbars_Dock_Area_Left.Name = "_frmMain_Toolbars_Dock_Area_Left"
        _frmMain_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(4, 419)
        _frmMain_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainToolbarManager
        '
        '_frmMain_Toolbars_Dock_Area_Bottom
        '
        _frmMain_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        _frmMain_Toolbars_Dock_Area_Bottom.BackColor =
            Color.FromArgb(CType((CType(191, Byte)), Integer), CType((CType(219, Byte)), Integer), CType((CType(255, Byte)), Integer))
        _frmMain_Toolbars_Dock_Area_Bottom.DockedPosition =
            Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        _frmMain_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        _frmMain_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 4
        _frmMain_Toolbars_Dock_Area_Bottom.Location = New Point(0, 590)
        _frmMain_Toolbars_Dock_Area_Bottom.Name = "_frmMain_Toolbars_Dock_Area_Bottom"
        _frmMain_Toolbars_Dock_Area_Bottom.Size = New Size(925, 4)
        _frmMain_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MainToolbarManager
        '
        '_frmMain_Toolbars_Dock_Area_Top
        '
        _frmMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        _frmMain_Toolbars_Dock_Area_Top.BackColor =
            Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        _frmMain_Toolbars_Dock_Area_Top.DockedPosition =
            Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        _frmMain_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        _frmMain_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        _frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        _frmMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(925, 171)
        _frmMain_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainToolbarManager
        '
        'desktopModuleImages
        '
        Me.desktopModuleImages.ImageStream = CType(resources.GetObject("desktopModuleImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.desktopModuleImages.TransparentColor = System.Drawing.Color.Transparent
        Me.desktopModuleImages.Images.SetKeyName(0, "setup.png")
        Me.desktopModuleImages.Images.SetKeyName(1, "utilities.png")
        Me.desktopModuleImages.Images.SetKeyName(2, "view.png")
        Me.desktopModuleImages.Images.SetKeyName(3, "Recruitment.ico")
        Me.desktopModuleImages.Images.SetKeyName(4, "HESA SIR.ico")
        Me.desktopModuleImages.Images.SetKeyName(5, "workflow.png")
        Me.desktopModuleImages.Images.SetKeyName(6, "PDF.ico")
        Me.desktopModuleImages.Images.SetKeyName(7, "Security Badges.ico")
        Me.desktopModuleImages.Images.SetKeyName(8, "report.png")
        Me.desktopModuleImages.Images.SetKeyName(9, "folder_open.png")
        '
        'hrRecordUDFSave
        '
        Me.hrRecordUDFSave.Image = My.Resources.Resources.save
        Me.hrRecordUDFSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.hrRecordUDFSave.Name = "hrRecordUDFSave"
        Me.hrRecordUDFSave.Size = New System.Drawing.Size(36, 49)
        Me.hrRecordUDFSave.Text = "&Save"
        Me.hrRecordUDFSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(925, 594)
        Me.Controls.Add(Me.Form1_Fill_Panel)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Bottom)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        If Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location).Contains("Fernhill") Then
            Me.Text = "Catalyst"
        Else
            Me.Text = "PSPeople"
        End If
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.UltraExplorerBarContainerControl1.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl1.PerformLayout()
        Me.tabKPI.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel1.PerformLayout()
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.kpiLayout.ResumeLayout(False)
        Me.kpiLayout.PerformLayout()
        CType(Me.dashboard1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dashboard0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabModules.ResumeLayout(False)
        Me.ModuleSplitContainer.Panel1.ResumeLayout(False)
        Me.ModuleSplitContainer.Panel2.ResumeLayout(False)
        CType(Me.ModuleSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ModuleSplitContainer.ResumeLayout(False)
        CType(Me.modulesExplorerBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.modulesGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabHRRecords.ResumeLayout(False)
        Me.HRRecordSplitContainer.Panel1.ResumeLayout(False)
        Me.HRRecordSplitContainer.Panel2.ResumeLayout(False)
        CType(Me.HRRecordSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HRRecordSplitContainer.ResumeLayout(False)
        CType(Me.hrRecordExplorerBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HRRecordGridSplitContainer.Panel1.ResumeLayout(False)
        Me.HRRecordGridSplitContainer.Panel2.ResumeLayout(False)
        CType(Me.HRRecordGridSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HRRecordGridSplitContainer.ResumeLayout(False)
        Me.hrRecordGridUDFsContainer.Panel1.ResumeLayout(False)
        Me.hrRecordGridUDFsContainer.Panel2.ResumeLayout(False)
        CType(Me.hrRecordGridUDFsContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hrRecordGridUDFsContainer.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.hrRecordGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.hrRecordUDFGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hrRecordUDFGroups.ResumeLayout(False)
        CType(Me.empCard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabQueries.ResumeLayout(False)
        Me.QueriesSplitContainer.Panel1.ResumeLayout(False)
        Me.QueriesSplitContainer.Panel2.ResumeLayout(False)
        CType(Me.QueriesSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.QueriesSplitContainer.ResumeLayout(False)
        CType(Me.queriesExplorerBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.queriesGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Form1_Fill_Panel.ResumeLayout(False)
        CType(Me.mainTabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mainTabControl.ResumeLayout(False)
        CType(Me.MainToolbarManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
