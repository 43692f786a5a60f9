Option Strict Off
Option Explicit On

Imports Xunit

''' <summary>
''' Accident Recording's and Session Contracts' jobs, their screens opened by the
''' desktop's form launcher, run in the test driver; results read from the database or the
''' written file.
''' </summary>
Partial Public Class DesktopTests

    <Fact>
    Public Sub AVisitorsAccidentIsSavedWithItsBodyPartsAddressAndReporter()
        ' Each key read below must be printed by the job, or the dictionary lookup throws
        ' KeyNotFoundException.
        Dim results = Drive("AccidentInsert")
        ' Holds WHO_ID, name, INC_DATE as year-month-day, INC_TIME and INC_TYPE_ID of the saved
        ' row, as FillVisitorAccident typed them.
        Assert.Equal("V Chris Lowe 2026-12-10 09:30 SLIP", results("accident"))
        ' These are the two parts added through the body-part toolbar, joined in code order.
        Assert.Equal("ARM,LEG", results("bodyParts"))
        Assert.Equal("Chris Lowe 3 Mill Lane YO8 2CC", results("address"))
        ' The reporter's address, typed as "4 Front Street", comes back upper-cased, while the
        ' injured person's address keeps its case.
        Assert.Equal("Pat Reid 4 FRONT STREET", results("reporter"))
        Assert.Equal("True", results("closed"))
    End Sub

    <Fact>
    Public Sub AnAccidentIsViewedAmendedAndDeletedWithItsCostsActionsAndWitnesses()
        Dim results = Drive("AccidentAmendViewDelete")
        ' The date is the screen's short date, so this expects a day-first culture in the driver.
        Assert.Equal("Dana Fox 3 Mill Lane 10/12/2026", results("viewed"))
        Assert.Equal("Arm,Leg", results("viewedParts"))
        ' There is one row in each of the cost, action and witness grids, from the three rows the
        ' job inserts straight into their tables.
        Assert.Equal("1,1,1", results("grids"))
        Assert.Equal("Accident Cost|Accident Witness", results("screens"))
        Assert.Equal("R-77 Dana Fox", results("amended"))
        ' These are counts in the accident, body part, cost, action and witness tables after the
        ' delete-mode Save was answered Yes; all five must be empty.
        Assert.Equal("0,0,0,0,0", results("deleted"))
    End Sub

    <Fact>
    Public Sub AnAccidentsCostActionAndWitnessAreEnteredAmendedViewedAndDeletedFromItsGrids()
        Dim results = Drive("AccidentDetails")
        ' The cost, action and witness grids are joined with "; ", each row given as its second
        ' and third cells.
        Assert.Equal("First aid kit 12.50; Mop the floor 10/01/2027; V Lee Hart", results("entered"))
        Assert.Equal("Lee Hart, True", results("viewed"))
        ' The empty middle part is the action grid after Delete; the cost shows the edited 15 with
        ' two decimals.
        Assert.Equal("First aid kit 15.00; ; V Lee Hart", results("changed"))
        ' The stored cost comes first, then the count of actions left for the accident.
        Assert.Equal("First aid kit 15.00, 0", results("stored"))
    End Sub

    <Fact>
    Public Sub AViewedAccidentsEmployeeWitnessCannotBeEdited()
        Assert.Equal("False", Drive("AccidentWitnessViewed")("edit"))
    End Sub

    <Fact>
    Public Sub TheLastBodyPartOfTheListIsRemovedAndTheAccidentSavedWithoutIt()
        Dim results = Drive("AccidentBodyPartRemoved")
        ' Selecting the last of ARM and LEG and pressing Delete leaves Arm; the list shows display
        ' text while the table keeps the upper-case code.
        Assert.Equal("Arm", results("listed"))
        Assert.Equal("ARM", results("bodyParts"))
    End Sub

    <Fact>
    Public Sub TheSixthAccidentIsRefusedByTheDemoLimit()
        ' The job first tops the accident table up to five rows with fillers, so the sixth
        ' accident is the one refused.
        Dim results = Drive("AccidentLimit")
        ' The accident class reports it, and the screen once more.
        Assert.Equal("Demo Release. Maximum of 5 records has been reached!|Demo Release. Maximum of 5 records has been reached!", results("message"))
        Assert.Equal("0", results("stored"))
    End Sub

    <Fact>
    Public Sub AnAccidentNoteIsNumberedLinkedAndWritten()
        Dim results = Drive("AccidentNotes")
        ' The note row is the one the accident's ACC_NOTE_ID points to; the accident's note box
        ' shows only its title.
        Assert.Equal("Wet floor: Cleaner had just mopped.", results("note"))
        Assert.Equal("Wet floor", results("shown"))
    End Sub

    <Fact>
    Public Sub EmployeeReporterAndStudentLookupsFillTheAccident()
        Dim results = Drive("AccidentLookups")
        Assert.Equal("Alex Taylor, 1 High Street, YO8 1AA", results("employee"))
        ' Shows reporter E101's name and second address line, then True for the reporter box made
        ' read-only.
        Assert.Equal("Sam Jones, York, True", results("reporter"))
        Assert.Equal("E E100 Alex Taylor E101", results("saved"))
        ' The student id box is hidden and the name box stays editable.
        Assert.Equal("False, False", results("student"))
    End Sub

    <Fact>
    Public Sub RiddorOutputWritesTheFilledF2508WithTheInjuredPersonsAddress()
        ' Fields are listed in the copy's order, with a value's lines joined by ", "; parta q2 and
        ' partc q6 stay empty, as a visitor reporter and an injured visitor have no job.
        Assert.Equal("parta q1=Pat Reid; parta q2=; partb q1=10/12/2026; partb q2=09:30; partc q1=Fay Gold; partc q2=3 Mill Lane, YO8 2CC; partc q6=; part h signature=Administrator", Drive("AccidentRiddor")("filled"))
    End Sub

    <Fact>
    Public Sub RiddorOutputNamesTheJobsOfAnEmployeeReporterAndInjuredEmployee()
        ' With employees, both jobs are filled and the injured employee's address has three lines.
        Assert.Equal("parta q1=Sam Jones; parta q2=Teacher; partb q1=11/12/2026; partb q2=14:00; partc q1=Alex Taylor; partc q2=1 High Street, Selby, YO8 1AA; partc q6=Teacher; part h signature=Administrator", Drive("AccidentRiddorJobs")("filled"))
    End Sub

    <Fact>
    Public Sub TheAccidentRecordsItemListsTheAccidentsAndEditOpensTheAccidentDocked()
        Dim results = Drive("AccidentEditFromDesktop")
        Assert.Contains("Ivy Lane", results("listed").Split(","c))
        Assert.Equal("frmAccidentRecord A True True Ivy Lane 10/12/2026", results("edited"))
        ' Save closes the screen (the Form tab goes) and the reloaded list has the edited row active.
        Assert.Equal("True False", results("saved"))
    End Sub

    <Fact>
    Public Sub ASessionContractLoadsAndSavesAndANewOneGetsItsDates()
        Dim results = Drive("ContractLoadSave")
        Assert.Equal("Evening pottery, E100, 06/01/2026, 25.50", results("loaded"))
        Assert.Equal("3", results("dates"))
        ' DAY_NUMBER 2, course ART and status A are kept while only the description changes.
        Assert.Equal("Evening pottery and glazing, E100, ART, A, 2", results("saved"))
        Assert.Equal("Saturday drawing, E101", results("inserted"))
        ' Saturday 3 January to Saturday 17 January 2026 gives three weekly dates, with both ends
        ' included.
        Assert.Equal("03/01,10/01,17/01", results("newDates"))
    End Sub

    <Fact>
    Public Sub OnlyAnOpenContractDateIsDeletedAndADateTakesANote()
        Dim results = Drive("ContractDates")
        ' Row 0 is the booked date: no question appears, so nothing is deleted.
        Assert.Equal("False", results("bookedAsked"))
        Assert.Equal("True", results("openAsked"))
        ' The open 20/01 date in row 2 is deleted after OK, leaving two rows.
        Assert.Equal("2", results("rows"))
        Assert.Equal("06/01 B,13/01 O", results("dates"))
        Assert.Equal("Room 4 instead", results("note"))
        Assert.Equal("Room 4 instead", results("preview"))
    End Sub

    <Fact>
    Public Sub NewWithAnExistingContractsCodeWritesNothing()
        Dim results = Drive("ContractNewWithATakenCode")
        ' No message is shown for the taken code, and the screen stays docked.
        Assert.Equal("", results("shown"))
        Assert.Equal("True", results("open"))
        Assert.Equal("Evening pottery", results("contract"))
        Assert.Equal("06/01 B,13/01 O,20/01 O", results("dates"))
    End Sub

    <Fact>
    Public Sub NewOnTheContractsListOpensTheContractDockedAndItsSaveWritesIt()
        Dim results = Drive("ContractNewFromDesktop")
        Assert.Contains("Evening pottery", results("listed"))
        Assert.Equal("frmSessionContracts True", results("new"))
        Assert.Equal("Monday life drawing, E101, 2", results("inserted"))
        ' The new description follows the earlier list, so the reloaded list puts it last.
        Assert.Equal(results("listed") & ",Monday life drawing", results("relisted"))
    End Sub

    <Fact>
    Public Sub EditOnTheContractsListOpensTheContractDockedAndItsSaveWritesTheAmendment()
        Dim results = Drive("ContractEditFromDesktop")
        Assert.Equal("frmSessionContracts True Evening pottery", results("edited"))
        Assert.Equal("Evening pottery (advanced)", results("amended"))
        ' Close brings back the list's container child and hides the Form tab.
        Assert.Equal("SplitContainer2 False", results("closed"))
    End Sub

    <Fact>
    Public Sub AmendingAContractKeepsItsOpenDatesAndALongerScheduleKeepsTheRowsThatStay()
        Dim results = Drive("ContractScheduleKept")
        ' 06/01 stays booked without a note and 13/01 stays open keeping N-29; the deleted 20/01
        ' is not recreated by the amendment.
        Assert.Equal("06/01 B -,13/01 O N-29", results("amended"))
        ' Moving the end date to 27/01 adds 20/01 and 27/01 as open dates without notes; the two
        ' earlier rows keep their status and note.
        Assert.Equal("06/01 B -,13/01 O N-29,20/01 O -,27/01 O -", results("extended"))
    End Sub

    <Fact>
    Public Sub PayMixFromTheTreeOpensOnceAndSavesANewMix()
        Dim results = Drive("PayMixFromTree")
        Assert.Equal("frmPAYMIX", results("shown"))
        Assert.Equal("Music - Piano", results("row"))
    End Sub

    <Fact>
    Public Sub ARecordNotOnFileGivesTheCodesOwnMessage()
        Dim results = Drive("RecordNotOnFile")
        Assert.Equal("The required record could not be located.", results("grievance"))
        Assert.Equal("The required record could not be located.", results("accident"))
    End Sub

    <Fact>
    Public Sub APayMixIsInsertedAmendedAndDeletedButNotWithoutACourse()
        Dim results = Drive("PayMix")
        Assert.StartsWith("Your details have been saved", results("inserted"))
        ' CODE_ID is zero-padded to ten digits; 1 means the numbering started from an empty table.
        Assert.Equal("0000000001 Art - Pottery", results("row"))
        Assert.Equal("No course has been entered", results("refused"))
        Assert.Equal("Art - Pottery and glazing", results("amended"))
        ' This counts every SELV mix, so any row left by another job would fail it.
        Assert.Equal("0", results("deleted"))
    End Sub

    <Fact>
    Public Sub TheTestScreensGrievanceIsInsertedReadBackAndAmended()
        Dim results = Drive("GrievanceRecord")
        ' True means OK in insert mode cleared the description box.
        Assert.Equal("True", results("cleared"))
        Assert.Equal("SELV OPEN Rota complaint", results("inserted"))
        Assert.Equal("OPEN Rota complaint", results("loaded"))
        ' A count of 1 shows that the amendment updated the row instead of adding another.
        Assert.Equal("1 Rota complaint upheld", results("amended"))
    End Sub

End Class
