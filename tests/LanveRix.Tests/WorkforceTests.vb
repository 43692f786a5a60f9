Option Strict Off
Option Explicit On

Imports Xunit

''' <summary>
''' The FE Workforce and Workforce Census screens, opened by clicks on the HR Record and
''' Personnel trees in the test driver (Driver/Driver.Workforce.vb) on the seeded employees E210, E211 and E212.
''' </summary>
Partial Public Class DesktopTests

    <Fact>
    Public Sub FEStaffDataIsSavedWithAWrongValueFlaggedOnItsFieldAndLoadedAgain()
        Dim results = Drive("FEWSave")
        Assert.Equal("The full-time equivalent must be a number greater than 0 and at most 1.", results("fteError"))
        Assert.Equal("", results("campusError"))
        Assert.Equal("NORTH", results("savedCampus"))
        Assert.Equal("NORTH", results("loadedCampus"))
        Assert.Equal("1.5", results("loadedFte"))
    End Sub

    <Fact>
    Public Sub FEDfeProgrammeIsStoredWhenAddedAndGoneWhenRemoved()
        Dim results = Drive("FEWDfeProgramme")
        Assert.Equal("0", results("blank"))
        Assert.Equal("1", results("added"))
        Assert.Equal("0", results("listed"))
        Assert.Equal("0", results("stored"))
    End Sub

    <Fact>
    Public Sub FEJobRoleIsLoadedAndRemovedOnSave()
        Dim results = Drive("FEWJobRole")
        Assert.Equal("1", results("savedRole"))
        Assert.Equal("Rol one", results("loadedRole"))
        Assert.Equal("0", results("roles"))
    End Sub

    <Fact>
    Public Sub FEStaffDataIsDeleted()
        Dim results = Drive("FEWDelete")
        Assert.Equal("1", results("before"))
        Assert.Equal("True", results("closed"))
        Assert.Equal("0", results("after"))
    End Sub

    <Fact>
    Public Sub FEWorkforceDetailsShowTheEmployeeAndSaveTheWorkforceRecord()
        Dim results = Drive("FEWDetails")
        Assert.Equal("Taylor", results("surname"))
        Assert.Equal("CAMP01", results("campus"))
        Assert.Equal("2", results("gender"))
    End Sub

    <Fact>
    Public Sub FEWorkforceQualificationTaughtIsSavedAsItsOwnCode()
        Assert.Equal("2", Drive("FEWQualification")("taught"))
    End Sub

    <Fact>
    Public Sub FEWorkforceRoleSavedAgainAmendsItsRow()
        Dim results = Drive("FEWRoleAmend")
        Assert.Equal("1", results("roles"))
        Assert.Equal("2", results("subRole"))
    End Sub

    <Fact>
    Public Sub FEStaffChecksListEachEmployeesErrorsAndOpenItsStaffData()
        Dim results = Drive("FEWStaffChecks")
        Assert.Equal("frmStaffChecks", results("docked"))
        Assert.Equal("FE006,FE009", results("E211"))
        Assert.Equal("", results("E212"))
        Assert.Equal("frmStaffData", results("opened"))
        Assert.Equal("Kim", results("openedName"))
    End Sub

    ' E212 is qualified and paid on a teachers' range; E211 is not qualified (4470Q) and has a second
    ' payment with no pay range, which is 4460 alone; each issue names its history record (SEQ_ID).
    <Fact>
    Public Sub CensusChecksListPayRangeIssuesWithTheirContractsAndOpenTheirUpdateScreen()
        Dim results = Drive("CensusChecks")
        Assert.Equal("frmCheckData", results("docked"))
        Assert.Equal("E211|Kim Lowe|4470Q Qualified Status inconsistent with Pay Range type|PayRange|211;" &
                     "E211|Kim Lowe|4460 Pay Range is invalid|PayRange|213", results("issues"))
        Assert.Equal("frmMPNL010", results("opened"))
    End Sub

End Class
