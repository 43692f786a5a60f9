Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim dashboardMenu As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("dashboardMenu")
        Dim Personnel1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Personnel")
        Dim Payroll2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Payroll")
        Dim Recruitment7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Recruitment")
        Dim Staff_Development16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Staff Development")
        Dim P11_Management19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("P11 Management")
        Dim Accident_Recording20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Accident Recording")
        Dim OCC_SICK22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OCC_SICK")
        Dim SESSCON13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SESSCON")
        Dim HESA18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HESA")
        Dim SIR26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SIR")
        Dim Workflow24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Workflow")
        Dim PDFManagement9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PDF Management")
        Dim SecurityBadges29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Security Badges")
        Dim SYSTEM31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SYSTEM")
        Dim ContextualTabGroup3 As Infragistics.Win.UltraWinToolbars.ContextualTabGroup = New Infragistics.Win.UltraWinToolbars.ContextualTabGroup("diary")
        Dim Home1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Home")
        Dim modulesApplicationGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("modulesApplicationGroup")
        Dim Personnel2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Personnel")
        Dim Payroll3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Payroll")
        Dim Recruitment4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Recruitment")
        Dim Staff_Development3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Staff Development")
        Dim Accident_Recording2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Accident Recording")
        Dim OCC_SICK3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OCC_SICK")
        Dim SESSCON3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SESSCON")
        Dim ribbonGroup2 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("ribbonGroup2")
        Dim HESA3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HESA")
        Dim SIR3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SIR")
        Dim ribbonGroup3 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("ribbonGroup3")
        Dim Workflow4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Workflow")
        Dim PDFManagement3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("PDF Management")
        Dim ribbonGroup4 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("ribbonGroup4")
        Dim SecurityBadges3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Security Badges")
        Dim SYSTEM2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SYSTEM")
        Dim homeDashboardGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("homeDashboardGroup")
        Dim homeEmployeeSelect As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("homeEmployeeSelect")
        Dim homeDashboardRefresh As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("homeDashboardRefresh")
        Dim HRRecord1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("HRRecord")
        Dim hrRecordMaintGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("hrRecordMaintGroup")
        Dim hrRecordNew As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordNew")
        Dim hrRecordEdit As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordEdit")
        Dim hrRecordDelete As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordDelete")
        Dim hrRecordView As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordView")
        Dim hrRecordGridGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("hrRecordGridGroup")
        Dim hrRecordGridDefine As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordGridDefine")
        Dim hrRecordGridSave As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordGridSave")
        Dim hrRecordGridPrint As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordGridPrint")
        Dim hrRecordGridPrintPreview As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordGridPrintPreview")
        Dim hrRecordGridExpandAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordGridExpandAll")
        Dim hrRecordGridCollapseAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordGridCollapseAll")
        Dim hrRecordGridEmployeeSelect As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordGridEmployeeSelect")
        Dim HRRecFilterSearch1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("HRRecFilterSearch")
        Dim hrRecordOfficeGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("hrRecordOfficeGroup")
        Dim hrRecordOfficeWord As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("hrRecordOfficeWord")
        Dim hrRecordOfficeExcel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordOfficeExcel")
        Dim hrRecordDisplayGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("hrRecordDisplayGroup")
        Dim hrRecordShowOptions As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("hrRecordShowOptions", "")
        Dim hrRecordShowEmployeeSummary As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("hrRecordShowEmployeeSummary", "")
        Dim hrRecordShowNotes As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("hrRecordShowNotes", "")
        Dim hrRecordShowUDFs As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("hrRecordShowUDFs", "")
        Dim hrRecordEmployeeGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("hrRecordEmployeeGroup")
        Dim hrRecordEmployeeFilter As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("hrRecordEmployeeFilter")
        Dim hrRecordShowEmployeeGrid As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordShowEmployeeGrid")
        Dim hrRecordEmployeeSummary As Infragistics.Win.UltraWinToolbars.PopupGalleryTool = New Infragistics.Win.UltraWinToolbars.PopupGalleryTool("hrRecordEmployeeSummary")
        Dim hrRecordEmployeeDiary As Infragistics.Win.UltraWinToolbars.PopupControlContainerTool = New Infragistics.Win.UltraWinToolbars.PopupControlContainerTool("hrRecordEmployeeDiary")
        Dim hrRecordLinkedEmployeeMenu As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("hrRecordLinkedEmployeeMenu")
        Dim hrRecordOtherGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("hrRecordOtherGroup")
        Dim hrRecordDiary As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordDiary")
        Dim hrRecordAttach As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordAttach")
        Dim hrRecordWorkflow As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordWorkflow")
        Dim hrRecordNotesEdit As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordNotesEdit")
        Dim Queries1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Queries")
        Dim queriesMaintGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("queriesMaintGroup")
        Dim queriesNew As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("queriesNew")
        Dim queriesEdit As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesEdit")
        Dim queriesDelete As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesDelete")
        Dim queriesView As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesView")
        Dim queriesGridGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("queriesGridGroup")
        Dim queriesGridDefine As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesGridDefine")
        Dim queriesGridSave As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesGridSave")
        Dim queriesGridPrint As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesGridPrint")
        Dim queriesGridPrintPreview As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesGridPrintPreview")
        Dim queriesGridExpandAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesGridExpandAll")
        Dim queriesGridCollapseAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesGridCollapseAll")
        Dim queriesGridEmployeeSelect As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesGridEmployeeSelect")
        Dim QRecFilterSearch1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("QRecFilterSearch")
        Dim queriesOfficeGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("queriesOfficeGroup")
        Dim queriesOfficeWord As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesOfficeWord")
        Dim queriesOfficeExcel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesOfficeExcel")
        Dim queriesUsersGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("queriesUsersGroup")
        Dim queriesMe As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("queriesMe", "queriesUsers")
        Dim queriesOtherUsers As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("queriesOtherUsers", "queriesUsers")
        Dim queriesSearch As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesSearch")
        Dim queriesRefresh As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesRefresh")
        Dim queriesOptionsGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("queriesOptionsGroup")
        Dim queriesExceptions As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesExceptions")
        Dim queriesOptions As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesOptions")
        Dim queriesExports As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesExports")
        Dim queriesDetailsGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("queriesDetailsGroup")
        Dim queriesHRCard As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesHRCard")
        Dim queriesEditRecord As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesEditRecord")
        Dim queriesViewRecord As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesViewRecord")
        Dim queriesPrintCrystal As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesPrintCrystal")
        Dim queriesFilterGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("queriesFilterGroup")
        Dim queriesFilterDDL As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("queriesFilterDDL")
        Dim queriesAdvOptions As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("queriesAdvOptions")
        Dim Modules1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Modules")
        Dim modulesMaintGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("modulesMaintGroup")
        Dim modulesNew As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesNew")
        Dim modulesEdit As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesEdit")
        Dim modulesDelete As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesDelete")
        Dim modulesView As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesView")
        Dim modulesBureau As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("modulesBureau")
        Dim performBtn As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("performBtn")
        Dim txtSearchBureau As Infragistics.Win.UltraWinToolbars.TextBoxTool = New Infragistics.Win.UltraWinToolbars.TextBoxTool("txtSearchBureau")
        Dim btnSearchBureau As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("btnSearchBureau")
        Dim btnSelectAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("btnSelectAll")
        Dim btnDeselectAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("btnDeselectAll")
        Dim modulesGridGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("modulesGridGroup")
        Dim modulesGridDefine As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesGridDefine")
        Dim modulesGridSave As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesGridSave")
        Dim modulesGridPrint As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesGridPrint")
        Dim modulesGridPrintPreview As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesGridPrintPreview")
        Dim modulesGridExpandAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesGridExpandAll")
        Dim modulesGridCollapseAll As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesGridCollapseAll")
        Dim modulesGridEmployeeSelect As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesGridEmployeeSelect")
        Dim MRecFilterSearch As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("MRecFilterSearch")
        Dim modulesOfficeGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("modulesOfficeGroup")
        Dim modulesOfficeWord As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesOfficeWord")
        Dim modulesOfficeExcel As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesOfficeExcel")
        Dim modulesDisplayGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("modulesDisplayGroup")
        Dim modulesNotesShow As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("modulesNotesShow", "")
        Dim modulesSearchGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("modulesSearchGroup")
        Dim modulesSearch As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesSearch")
        Dim modulesOtherGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("modulesOtherGroup")
        Dim modulesAttach As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesAttach")
        Dim modulesNotesEdit As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesNotesEdit")
        Dim modulesWFStatusGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("modulesWFStatusGroup")
        Dim modulesWFStatus As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("modulesWFStatus")
        Dim modulesChangeWFStatus As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesChangeWFStatus")
        Dim modulesCloseGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("modulesCloseGroup")
        Dim modulesClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("modulesClose")
        Dim modulesApplicationGroup4 As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("modulesApplicationGroup")
        Dim Form1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("Form")
        Dim formMainGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("formMainGroup")
        Dim formSave As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("formSave")
        Dim formClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("formClose")
        Dim DiaryReview1 As Infragistics.Win.UltraWinToolbars.RibbonTab = New Infragistics.Win.UltraWinToolbars.RibbonTab("DiaryReview")
        Dim diaryReviewDateRangeGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("diaryReviewDateRangeGroup")
        Dim diaryReviewToday As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("diaryReviewToday", "diaryReviewDateRange")
        Dim diaryReviewThisWeek As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("diaryReviewThisWeek", "diaryReviewDateRange")
        Dim diaryReviewThisMonth As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("diaryReviewThisMonth", "diaryReviewDateRange")
        Dim diaryReviewCustom As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("diaryReviewCustom", "diaryReviewDateRange")
        Dim diaryReviewCustomStartDate As Infragistics.Win.UltraWinToolbars.ControlContainerTool = New Infragistics.Win.UltraWinToolbars.ControlContainerTool("diaryReviewCustomStartDate")
        Dim diaryReviewCustomEndDate As Infragistics.Win.UltraWinToolbars.ControlContainerTool = New Infragistics.Win.UltraWinToolbars.ControlContainerTool("diaryReviewCustomEndDate")
        Dim diaryReviewCustomDateSearch As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("diaryReviewCustomDateSearch")
        Dim diaryReviewReviewGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = New Infragistics.Win.UltraWinToolbars.RibbonGroup("diaryReviewReviewGroup")
        Dim diaryReviewDetails As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("diaryReviewDetails")
        Dim diaryReviewNotes As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("diaryReviewNotes")
        Dim diaryReviewReview As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("diaryReviewReview")
        Dim hrRecordEmployeeSearch As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("hrRecordEmployeeSearch")
        Dim dashboardSettings As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("dashboardSettings")
        Dim Preferences As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Preferences")
        Dim SysAdmin As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("SysAdmin")
        Dim FeatureToggles As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Feature Toggles")
        Dim helpButton As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("helpButton")
        CType(Me.MainToolbarManager.Ribbon.ApplicationMenu.ToolAreaLeft, Infragistics.Win.UltraWinToolbars.ApplicationMenuAreaBase).NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {dashboardMenu, Personnel1, Payroll2, Recruitment7, Staff_Development16, P11_Management19, Accident_Recording20, OCC_SICK22, SESSCON13, HESA18, SIR26, Workflow24, PDFManagement9, SecurityBadges29, SYSTEM31})
        ContextualTabGroup3.Caption = "Diary"
        ContextualTabGroup3.Key = "diary"
        ContextualTabGroup3.Visible = False
        Me.MainToolbarManager.Ribbon.NonInheritedContextualTabGroups.AddRange(New Infragistics.Win.UltraWinToolbars.ContextualTabGroup() {ContextualTabGroup3})
        Home1.Caption = "Home"
        modulesApplicationGroup.Caption = ""
        Personnel2.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        Payroll3.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        Recruitment4.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        Staff_Development3.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        Accident_Recording2.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        OCC_SICK3.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        SESSCON3.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesApplicationGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Personnel2, Payroll3, Recruitment4, Staff_Development3, Accident_Recording2, OCC_SICK3, SESSCON3})
        ribbonGroup2.Caption = ""
        HESA3.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        SIR3.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ribbonGroup2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {HESA3, SIR3})
        ribbonGroup3.Caption = ""
        Workflow4.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        PDFManagement3.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ribbonGroup3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Workflow4, PDFManagement3})
        ribbonGroup4.Caption = ""
        SecurityBadges3.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        SYSTEM2.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ribbonGroup4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {SecurityBadges3, SYSTEM2})
        homeDashboardGroup.Caption = "Dashboard"
        homeEmployeeSelect.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        homeDashboardRefresh.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        homeDashboardGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {homeEmployeeSelect, homeDashboardRefresh})
        Home1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {modulesApplicationGroup, ribbonGroup2, ribbonGroup3, ribbonGroup4, homeDashboardGroup})
        Home1.GroupSettings.CanCollapse = Infragistics.Win.DefaultableBoolean.False
        HRRecord1.Caption = "HR Record"
        hrRecordMaintGroup.Caption = "Maintenance"
        hrRecordNew.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordEdit.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordDelete.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordView.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordMaintGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {hrRecordNew, hrRecordEdit, hrRecordDelete, hrRecordView})
        hrRecordGridGroup.Caption = "Grid Options"
        hrRecordGridDefine.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordGridSave.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordGridPrint.InstanceProps.IsFirstInGroup = True
        hrRecordGridPrint.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordGridPrintPreview.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordGridExpandAll.InstanceProps.IsFirstInGroup = True
        hrRecordGridExpandAll.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordGridCollapseAll.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordGridEmployeeSelect.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        HRRecFilterSearch1.InstanceProps.IsFirstInGroup = True
        HRRecFilterSearch1.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        HRRecFilterSearch1.CustomizedCaption = "Enable Filtering"
        HRRecFilterSearch1.Key = "HRRecFilterSearch"
        HRRecFilterSearch1.CustomizedImage = CType(My.Resources.Resources.ResourceManager.GetObject("view"), System.Drawing.Image)
        hrRecordGridGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {hrRecordGridDefine, hrRecordGridSave, hrRecordGridPrint, hrRecordGridPrintPreview, hrRecordGridExpandAll, hrRecordGridCollapseAll, hrRecordGridEmployeeSelect, HRRecFilterSearch1})
        hrRecordOfficeGroup.Caption = "Office Functions"
        hrRecordOfficeWord.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordOfficeExcel.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordOfficeGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {hrRecordOfficeWord, hrRecordOfficeExcel})
        hrRecordDisplayGroup.Caption = "Display"
        hrRecordShowOptions.Checked = True
        hrRecordShowOptions.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Glyph
        hrRecordShowEmployeeSummary.Checked = True
        hrRecordShowEmployeeSummary.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Glyph
        hrRecordShowNotes.Checked = True
        hrRecordShowNotes.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Glyph
        hrRecordShowUDFs.Checked = True
        hrRecordShowUDFs.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Glyph
        hrRecordDisplayGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {hrRecordShowOptions, hrRecordShowEmployeeSummary, hrRecordShowNotes, hrRecordShowUDFs})
        hrRecordEmployeeGroup.Caption = "Employee"
        hrRecordEmployeeGroup.LayoutAlignment = Infragistics.Win.UltraWinToolbars.RibbonGroupLayoutAlignment.Near
        hrRecordEmployeeFilter.InstanceProps.ButtonGroup = "EmployeeSearch"
        hrRecordEmployeeFilter.InstanceProps.Caption = "Search"
        hrRecordEmployeeFilter.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Normal
        hrRecordEmployeeFilter.InstanceProps.Width = 146
        hrRecordShowEmployeeGrid.InstanceProps.ButtonGroup = "EmployeeSearch"
        hrRecordShowEmployeeGrid.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.ImageOnly
        hrRecordShowEmployeeGrid.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.ImageOnly
        hrRecordEmployeeSummary.InstanceProps.IsFirstInGroup = True
        hrRecordEmployeeSummary.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordEmployeeSummary.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordEmployeeDiary.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordLinkedEmployeeMenu.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordEmployeeGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {hrRecordEmployeeFilter, hrRecordShowEmployeeGrid, hrRecordEmployeeSummary, hrRecordEmployeeDiary, hrRecordLinkedEmployeeMenu})
        hrRecordOtherGroup.Caption = "Other"
        hrRecordDiary.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordAttach.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordWorkflow.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordNotesEdit.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        hrRecordOtherGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {hrRecordDiary, hrRecordAttach, hrRecordWorkflow, hrRecordNotesEdit})
        HRRecord1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {hrRecordMaintGroup, hrRecordGridGroup, hrRecordOfficeGroup, hrRecordDisplayGroup, hrRecordEmployeeGroup, hrRecordOtherGroup})
        HRRecord1.Visible = False
        Queries1.Caption = "Queries"
        queriesMaintGroup.Caption = "Maintenance"
        queriesNew.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesEdit.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesDelete.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesView.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesMaintGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {queriesNew, queriesEdit, queriesDelete, queriesView})
        queriesGridGroup.Caption = "Grid Options"
        queriesGridDefine.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesGridSave.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesGridPrint.InstanceProps.IsFirstInGroup = True
        queriesGridPrint.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesGridPrintPreview.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesGridExpandAll.InstanceProps.IsFirstInGroup = True
        queriesGridExpandAll.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesGridCollapseAll.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesGridEmployeeSelect.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        QRecFilterSearch1.InstanceProps.IsFirstInGroup = True
        QRecFilterSearch1.CustomizedCaption = "Enable Filtering"
        QRecFilterSearch1.Key = "QRecFilterSearch"
        QRecFilterSearch1.CustomizedImage = CType(My.Resources.Resources.ResourceManager.GetObject("view"), System.Drawing.Image)
        QRecFilterSearch1.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesGridGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {queriesGridDefine, queriesGridSave, queriesGridPrint, queriesGridPrintPreview, queriesGridExpandAll, queriesGridCollapseAll, queriesGridEmployeeSelect, QRecFilterSearch1})
        queriesOfficeGroup.Caption = "Office Functions"
        queriesOfficeWord.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesOfficeExcel.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesOfficeGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {queriesOfficeWord, queriesOfficeExcel})
        queriesUsersGroup.Caption = "Queries"
        queriesMe.Checked = True
        queriesSearch.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesRefresh.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesUsersGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {queriesMe, queriesOtherUsers, queriesSearch, queriesRefresh})
        queriesOptionsGroup.Caption = "Query Options"
        queriesExceptions.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesOptions.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesExports.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesOptionsGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {queriesExceptions, queriesOptions, queriesExports})
        queriesDetailsGroup.Caption = "Details"
        queriesHRCard.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesEditRecord.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesViewRecord.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesPrintCrystal.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesDetailsGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {queriesHRCard, queriesEditRecord, queriesViewRecord, queriesPrintCrystal})
        queriesFilterGroup.Caption = "Filter"
        queriesFilterGroup.LayoutAlignment = Infragistics.Win.UltraWinToolbars.RibbonGroupLayoutAlignment.Near
        queriesFilterDDL.InstanceProps.IsFirstInGroup = True
        queriesAdvOptions.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        queriesFilterGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {queriesFilterDDL, queriesAdvOptions})
        If GarraRia.HRGlobalVariables.USER_TYPE = GarraRia.HRGlobalVariables.UserType.Administrator Then
            Queries1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {queriesMaintGroup, queriesGridGroup, queriesOfficeGroup, queriesUsersGroup, queriesOptionsGroup, queriesDetailsGroup, queriesFilterGroup})
        Else
            Queries1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {queriesMaintGroup, queriesGridGroup, queriesOfficeGroup, queriesUsersGroup, queriesOptionsGroup, queriesDetailsGroup})
        End If
        Queries1.Tag = "ME"
        Modules1.Caption = "Modules"
        modulesMaintGroup.Caption = "Maintenance"
        modulesNew.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesEdit.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesDelete.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesView.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesMaintGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {modulesNew, modulesEdit, modulesDelete, modulesView})
        modulesBureau.Caption = "Bureau Functions"
        performBtn.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        txtSearchBureau.InstanceProps.ButtonGroup = "BureauSearch"
        btnSearchBureau.InstanceProps.ButtonGroup = "BureauSearch"
        modulesBureau.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {performBtn, txtSearchBureau, btnSearchBureau, btnSelectAll, btnDeselectAll})
        modulesGridGroup.Caption = "Grid Options"
        modulesGridDefine.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesGridSave.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesGridPrint.InstanceProps.IsFirstInGroup = True
        modulesGridPrint.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesGridPrintPreview.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesGridExpandAll.InstanceProps.IsFirstInGroup = True
        modulesGridExpandAll.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesGridCollapseAll.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesGridEmployeeSelect.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        MRecFilterSearch.InstanceProps.IsFirstInGroup = True
        MRecFilterSearch.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesGridGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {modulesGridDefine, modulesGridSave, modulesGridPrint, modulesGridPrintPreview, modulesGridExpandAll, modulesGridCollapseAll, modulesGridEmployeeSelect, MRecFilterSearch})
        modulesOfficeGroup.Caption = "Office Functions"
        modulesOfficeWord.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesOfficeExcel.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesOfficeGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {modulesOfficeWord, modulesOfficeExcel})
        modulesDisplayGroup.Caption = "Display"
        modulesNotesShow.Checked = True
        modulesNotesShow.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Glyph
        modulesDisplayGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {modulesNotesShow})
        modulesDisplayGroup.Visible = False
        modulesSearchGroup.Caption = "Search"
        modulesSearch.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesSearchGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {modulesSearch})
        modulesSearchGroup.Visible = False
        modulesOtherGroup.Caption = "Other"
        modulesAttach.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesNotesEdit.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesOtherGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {modulesAttach, modulesNotesEdit})
        modulesOtherGroup.Visible = False
        modulesWFStatusGroup.Caption = "Status"
        modulesWFStatusGroup.LayoutDirection = Infragistics.Win.UltraWinToolbars.RibbonGroupToolLayoutDirection.Horizontal
        modulesWFStatus.InstanceProps.ButtonGroup = "Status"
        modulesWFStatus.InstanceProps.IsFirstInGroup = True
        modulesChangeWFStatus.InstanceProps.ButtonGroup = "Status"
        modulesChangeWFStatus.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Normal
        modulesWFStatusGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {modulesWFStatus, modulesChangeWFStatus})
        modulesWFStatusGroup.Visible = False
        modulesCloseGroup.Caption = ""
        modulesClose.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        modulesCloseGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {modulesClose})
        modulesApplicationGroup4.Caption = "Applications"
        modulesApplicationGroup4.Visible = False
        Modules1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {modulesMaintGroup, modulesBureau, modulesGridGroup, modulesOfficeGroup, modulesDisplayGroup, modulesSearchGroup, modulesOtherGroup, modulesWFStatusGroup, modulesCloseGroup, modulesApplicationGroup4})
        Modules1.Visible = False
        Form1.Caption = "Form"
        formMainGroup.Caption = ""
        formSave.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        formClose.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        formMainGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {formSave, formClose})
        Form1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {formMainGroup})
        Form1.Visible = False
        DiaryReview1.Caption = "Diary Review"
        diaryReviewDateRangeGroup.Caption = "Date Range"
        diaryReviewToday.Checked = True
        diaryReviewToday.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Glyph
        diaryReviewThisWeek.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Glyph
        diaryReviewThisMonth.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Glyph
        diaryReviewCustom.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Glyph
        diaryReviewCustomStartDate.InstanceProps.IsFirstInGroup = True
        diaryReviewCustomStartDate.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Normal
        diaryReviewCustomStartDate.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Normal
        diaryReviewCustomStartDate.InstanceProps.Width = 45
        diaryReviewCustomEndDate.InstanceProps.MinimumSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Normal
        diaryReviewCustomEndDate.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Normal
        diaryReviewDateRangeGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {diaryReviewToday, diaryReviewThisWeek, diaryReviewThisMonth, diaryReviewCustom, diaryReviewCustomStartDate, diaryReviewCustomEndDate, diaryReviewCustomDateSearch})
        diaryReviewReviewGroup.Caption = "Review"
        diaryReviewDetails.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        diaryReviewNotes.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        diaryReviewReview.InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        diaryReviewReviewGroup.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {diaryReviewDetails, diaryReviewNotes, diaryReviewReview})
        DiaryReview1.Groups.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonGroup() {diaryReviewDateRangeGroup, diaryReviewReviewGroup})
        DiaryReview1.Visible = False
        Me.MainToolbarManager.Ribbon.NonInheritedRibbonTabs.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonTab() {Home1, HRRecord1, Queries1, Modules1, Form1, DiaryReview1})
        If GarraRia.HRGlobalVariables.USER_TYPE = GarraRia.HRGlobalVariables.UserType.Administrator Then
            CType(Me.MainToolbarManager.Ribbon.QuickAccessToolbar, Infragistics.Win.UltraWinToolbars.UltraToolbarBase).NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {hrRecordEmployeeSearch, dashboardSettings, Preferences, SysAdmin, FeatureToggles})
        Else
            CType(Me.MainToolbarManager.Ribbon.QuickAccessToolbar, Infragistics.Win.UltraWinToolbars.UltraToolbarBase).NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {hrRecordEmployeeSearch, dashboardSettings, Preferences, SysAdmin})
        End If
        CType(Me.MainToolbarManager.Ribbon.TabItemToolbar, Infragistics.Win.UltraWinToolbars.UltraToolbarBase).NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {helpButton})
        Me.MainToolbarManager.Ribbon.Visible = True
        Me.MainToolbarManager.ShowFullMenusDelay = 500
        Me.MainToolbarManager.ShowShortcutsInToolTips = True
        Me.MainToolbarManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2010
        Me.MainToolbarManager.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.False
        Me.MainToolbarManager.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.False
        Me.MainToolbarManager.ToolbarSettings.AllowDockLeft = Infragistics.Win.DefaultableBoolean.False
        Me.MainToolbarManager.ToolbarSettings.AllowDockRight = Infragistics.Win.DefaultableBoolean.False
        Me.MainToolbarManager.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.False
        Me.MainToolbarManager.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.False
        Me.MainToolbarManager.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.False
    End Sub

End Class
