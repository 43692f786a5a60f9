Option Strict Off
Option Explicit On

Imports Xunit

''' <summary>
''' The Recruitment module's jobs on the seeded database, each run in the test driver
''' (Driver/Driver.Recruitment.vb) with its screens opened as the desktop opens them.
''' </summary>
Public Class RecruitmentTests

    ''' <summary>
    ''' DesktopTests.Drive runs the named job and returns its results as strings keyed by name. Here
    ''' the job has to come back at all, and it must report exactly two groups under the recruitment
    ''' tree.
    ''' </summary>
    <Fact>
    Public Sub ModulesTabWithTheRecruitmentTreeStaysResponsive()
        Dim results = DesktopTests.Drive("RecruitmentTree")
        Assert.Equal("2", results("groups"))
    End Sub

    ''' <summary>
    ''' One job gives both outcomes: a vacancy that is saved, and a second one without a code that
    ''' the screen refuses.
    ''' </summary>
    <Fact>
    Public Sub NewVacancyIsSavedAndOneWithoutACodeRefused()
        Dim results = DesktopTests.Drive("VacancyInsert")
        Assert.Equal("Teacher of Art", results("description"))
        Assert.Equal("True", results("closed"))
        ' The viewed value joins the description and a figure written to two decimal places, so a
        ' vacancy saved with no figure reads back as 0.00.
        Assert.Equal("Teacher of Art 0.00", results("viewed"))
        Assert.Equal("True", results("refused"))
        ' The refused vacancy must leave a count of zero, so the refusal wrote nothing.
        Assert.Equal("0", results("stored"))
    End Sub

    ''' <summary>
    ''' Amend, view and delete run in that order on one vacancy, so each result depends on the step
    ''' before it: the view has to show the amended description.
    ''' </summary>
    <Fact>
    Public Sub VacancyIsAmendedViewedAndDeleted()
        Dim results = DesktopTests.Drive("VacancyAmendViewDelete")
        Assert.Equal("Teacher of Mathematics and Statistics", results("amended"))
        Assert.Equal("F", results("status"))
        Assert.Equal("Teacher of Mathematics and Statistics 37.50", results("viewed"))
        ' The deleted value is a count taken after the delete, so zero means no row is left.
        Assert.Equal("0", results("deleted"))
    End Sub

    ''' <summary>
    ''' The same birth date is checked in two forms: day/month/year in birthDate and year-month-day
    ''' inside amended. 29 February 1992 is a leap day, so the date exists only in a leap year.
    ''' </summary>
    <Fact>
    Public Sub CandidateIsAddedAmendedAndDeletedFromTheVacancysGrid()
        Dim results = DesktopTests.Drive("CandidateInsertAmendDelete")
        Assert.Equal("Ben Carter", results("inserted"))
        Assert.Equal("29/02/1992", results("birthDate"))
        Assert.Equal("ben.carter@example.org 01904 123456 1992-02-29", results("amended"))
        ' The refusal text and the two times come back together in one string, joined by spaces.
        Assert.Equal("Not a valid start time 09:30 10:15", results("startTime"))
        Assert.Equal("Are you sure you wish to delete this candidate?", results("confirm"))
        Assert.Equal("0", results("deleted"))
    End Sub

    <Fact>
    Public Sub CandidateStageChangesThroughTheStageScreen()
        ' The history value joins the old and new stage codes with '>', so a move from 01 to 02
        ' reads 01>02.
        Dim results = DesktopTests.Drive("StageChange")
        Assert.Equal("Stage Change: Ms Ann Walker", results("screen"))
        Assert.Equal("02", results("stage"))
        Assert.Equal("01>02", results("history"))
    End Sub

    <Fact>
    Public Sub CandidateMovedToAStageTakesTheInterviewSetForThem()
        ' The whole interview is one string: panel code, date as day/month/year, the two times,
        ' the place and the postcode.
        Assert.Equal("PANEL1 02/03/2026 09:30 10:15 York Campus YO1 9SA", DesktopTests.Drive("StageChangeInterview")("interview"))
    End Sub

    <Fact>
    Public Sub CandidateMovedToAStageWhoseInterviewCannotBeReadIsToldSo()
        ' The told value joins the screen's caption and its message with '|'. The stage still
        ' becomes 02 even though the interview details could not be set.
        Dim results = DesktopTests.Drive("StageChangeInterviewUnread")
        Assert.StartsWith("Stage Change: Ms Ann Walker|Unable to set the interview details.", results("told"))
        Assert.Equal("02", results("stage"))
    End Sub

    <Fact>
    Public Sub VacancyStagesAreAddedAndRemoved()
        ' The added and removed values are counts taken after each step; the stages left are
        ' listed in order with commas.
        Dim results = DesktopTests.Drive("StagesAddRemove")
        Assert.Equal("1", results("added"))
        Assert.Equal("0", results("removed"))
        Assert.Equal("02,03", results("stages"))
    End Sub

    <Fact>
    Public Sub ChoosingAJobFillsTheVacancyDefaults()
        Dim results = DesktopTests.Drive("JobDefaults")
        Assert.Equal("Default values from selected activity?", results("question"))
        ' The defaults are the values the vacancy takes from the chosen job, joined by commas once
        ' the question is answered; the last one keeps five decimal places.
        Assert.Equal("YORK,E100,E101,2314,ACAD,32.50000", results("defaults"))
    End Sub

    <Fact>
    Public Sub CandidateSavedWithoutABirthDateIsAppointedAsAnEmployeeWithoutOne()
        ' Each value of none stands for a birth date that is empty: on the candidate, on the new
        ' employee and in a75. The linked value is the employee id the candidate ends up with.
        Dim results = DesktopTests.Drive("Appoint")
        Assert.Equal("none", results("candidateBorn"))
        Assert.Equal("Appointment: new employee id", results("screens"))
        Assert.Equal("Dan Hughes none", results("employee"))
        Assert.Equal("none", results("a75"))
        Assert.Equal("TEACH YORK", results("history"))
        Assert.Equal("E900", results("linked"))
    End Sub

    <Fact>
    Public Sub VacancyIsSubmittedToETeach()
        Dim results = DesktopTests.Drive("SubmitToETeach")
        Assert.Equal("ET1", results("number"))
        ' The posted value joins the vacancy code and the key it was posted with.
        Assert.Equal("VAC001 YORK-KEY", results("posted"))
    End Sub

    <Fact>
    Public Sub VacancyIsPostedToGetGotAndItsApplicantsFetchedAndListedFromTheTreeNodeShownOnlyWithGetGot()
        ' One run covers posting, fetching the applicants, listing them, and the tree node with
        ' the GetGot setting on and off.
        Dim results = DesktopTests.Drive("GetGot")
        Assert.Equal("Posted successfully to GetGot", results("message"))
        Assert.StartsWith("Teacher of Mathematics", results("job"))
        Assert.Equal("Priya,Tom", results("candidates"))
        Assert.Equal("True", results("unsaved"))
        Assert.Equal("1", results("unposted"))
        Assert.Equal("1/1", results("listed"))
        Assert.Equal("True", results("readable"))
        Assert.Equal("True", results("shownWhenOn"))
        Assert.Equal("True", results("hiddenWhenOff"))
    End Sub

    <Fact>
    Public Sub FirstGetGotApplicantsScreenTellsWhenGetGotDoesNotAnswer()
        ' Only the presence of a message is checked, not its wording.
        Assert.False(String.IsNullOrEmpty(DesktopTests.Drive("GetGotApplicantsV1")("message")))
    End Sub

    <Fact>
    Public Sub FirstGetGotApplicantsScreenFillsItsWindowWithTheGrid()
        Assert.Equal("True", DesktopTests.Drive("GetGotApplicantsV1Grid")("fits"))
    End Sub

    <Fact>
    Public Sub ApplicantsFileIsImportedAsCandidates()
        ' The imported value joins the new candidate's fields with commas and gives the birth date
        ' as year-month-day. The unborn value is a second applicant saved without a birth date,
        ' written as none.
        Dim results = DesktopTests.Drive("ApplicantImport")
        Assert.Equal("True", results("opened"))
        Assert.Equal("True", results("result"))
        Assert.Equal("G Grace Okafor, YO1 3CC, grace@example.org, 1990-03-05", results("imported"))
        Assert.Equal("Joe none", results("unborn"))
    End Sub

    <Fact>
    Public Sub RecruitmentParametersOpenAndCloseWithTheRestartNotice()
        Dim results = DesktopTests.Drive("Parameters")
        Assert.Equal("frmParameters", results("screens"))
        Assert.Equal("Some settings will not take effect until you restart the application.", results("notice"))
        ' False here means the parameters screen has closed after the restart notice.
        Assert.Equal("False", results("stillOpen"))
    End Sub

    <Fact>
    Public Sub NewCandidateTakesTheSelectedEmployeesOrCandidatesDetails()
        ' The screens, copyScreens and moveScreens values each join, in order and with '|', the
        ' prompts and captions that path shows. All three begin with the question held in
        ' copyCandidate.
        Dim results = DesktopTests.Drive("SelectEmployee")
        Dim copyCandidate As String = "Do you want to copy the details of an existing candidate record ?"
        Assert.Equal(copyCandidate & "|Do you want to copy the details of an existing HR Record ?|Select an employee|Are you sure you want to select the details from Sam Jones (E101) ?", results("screens"))
        Assert.Equal("Sam Jones", results("candidate"))
        Assert.Equal(copyCandidate & "|Select a candidate|Process Type", results("copyScreens"))
        Assert.Equal("True", results("nameless"))
        Assert.Equal("2 1 2,2 2", results("copy"))
        Assert.Equal(copyCandidate & "|Select a candidate|Process Type", results("moveScreens"))
        ' Move differs from copy in two figures: the second of the first group falls from 1 to 0,
        ' and the second group's last figure falls from 2 to 0.
        Assert.Equal("2 0 2,2 0", results("move"))
        ' The counted value holds two captions joined by '|', each showing two attachments.
        Assert.Equal("Attachments (2), Attach (2)|Attachments (2), Attach (2)", results("counted"))
    End Sub

    <Fact>
    Public Sub NewCandidateTakesTheCopiedCandidatesOrEmployeesQualification()
        Assert.Equal("Ivy Chemistry,Alex Physics", DesktopTests.Drive("SelectWithQualification")("qualified"))
    End Sub

    <Fact>
    Public Sub VacanciesAndCandidatesListsOpenTheirScreensFromTheModulesRibbon()
        ' One job walks the Modules ribbon from list to screen and back for a vacancy and then a
        ' candidate, so later keys depend on earlier steps. VAC904 must be missing from vacancies
        ' and present in relisted.
        Dim results = DesktopTests.Drive("RecruitmentFromDesktop")
        Assert.Contains("VAC001", results("vacancies").Split(","c))
        Assert.Equal("frmVacancy I True True True", results("new"))
        ' The code typed in lower case is upper-cased; the hours box refuses the letter.
        Assert.Equal("VAC904, Teacher of Music, 3.00000", results("inserted"))
        ' The after value names the control shown once the screen has closed; afterNew names the
        ' same one.
        Assert.Equal("SplitContainer2", results("after"))
        Assert.DoesNotContain("VAC904", results("vacancies").Split(","c))
        Assert.Contains("VAC904", results("relisted").Split(","c))
        Assert.Equal("frmVacancy A Teacher of Music", results("edited"))
        Assert.Equal("Teacher of Music and Drama", results("amended"))
        Assert.Equal("Kit Marsh, 7 Dale Road", results("candidate"))
        Assert.Equal("frmVacancy", results("back"))
        Assert.Equal("SplitContainer2 False", results("closed"))
        Assert.Contains("Marsh", results("candidates").Split(","c))
        Assert.Contains("Walker", results("candidates").Split(","c))
        Assert.Equal("True False", results("newShown"))
        Assert.Equal("SplitContainer2", results("afterNew"))
        Assert.Equal("frmCandidate A Marsh", results("candidateEdited"))
        Assert.Equal("Attach (1)", results("candidateAttach"))
        Assert.Equal("VAC904 kit.marsh@example.org", results("candidateAmended"))
    End Sub

End Class
