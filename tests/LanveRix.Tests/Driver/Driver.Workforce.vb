Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports GarraRia
Imports GarraRia.Modules
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinTree

''' <summary>
''' The jobs of FE Workforce and Workforce Census: each screen opened by a click on its
''' node in a tree the desktop shows (HR Record; Personnel, Enquiries). Seeded employees: E210 (HR record only), E211 (FE
''' record with errors), E212 (clean FE record).
''' </summary>
Partial Module Driver

    ''' <summary>Opens the item key of the module's layout through the desktop's LoadOption; returns the screens' container.</summary>
    Private Function OpenItem(ByVal moduleId As String, ByVal key As String) As Control
        Member(desktop, "mainTabControl").SelectedTab = Member(desktop, "mainTabControl").Tabs("tabModules")
        LoadModules()
        Return OpenNode(moduleId, key)
    End Function

    ''' <summary>A node of the module's tree as the desktop builds it now (Nothing when the tree leaves it out).</summary>
    Private Function TreeNode(ByVal moduleId As String, ByVal key As String) As UltraTreeNode
        Dim bar As UltraExplorerBar = Member(desktop, "modulesExplorerBar")
        bar.Groups.Clear()
        Run(desktop, "PopulateExplorerBar", Member(desktop, "moduleList")(moduleId).BBL, bar)
        Return FindNode(CType(bar.Groups(0).Container.Controls(0), UltraTree).Nodes, key)
    End Function

    ''' <summary>A node of the module's tree, opened as a click on it opens it; returns the screens' container.</summary>
    Private Function OpenNode(ByVal moduleId As String, ByVal key As String) As Control
        Dim node As UltraTreeNode = TreeNode(moduleId, key)
        Dim ribbon As Object = Member(desktop, "ribbonScreenFactory")("Modules")
        Run(desktop, "LoadOption", node.Key, node.Tag, node.Text, ribbon)
        Return ribbon.FormContainer
    End Function

    ''' <summary>The employee selected on the HR Record tab and the node of that key clicked in its tree; the screen it opens handed to action.</summary>
    Private Sub OpenHRRecordItem(ByVal empId As String, ByVal key As String, ByVal action As Action(Of Object))
        ShowHRRecord()
        Run(desktop, "SelectEmployee", empId, True)
        Result("screen", OnDialog(Sub() ClickNode(Member(desktop, "hrRecordExplorerBar").Groups(0).Container.Controls(0), key), Sub(frm) action(frm)))
    End Sub

    ''' <summary>E210's staff data screen, opened from the HR Record tree, handed to action.</summary>
    Private Sub OpenStaffData(ByVal action As Action(Of Object))
        OpenHRRecordItem("E210", "JSFEWorkforce.frmStaffData", action)
    End Sub

    ''' <summary>Answers each message box that the click shows with button; their messages.</summary>
    Private Function Answer(ByVal click As Action, Optional ByVal button As DialogResult = DialogResult.OK) As String
        Return OnDialog(click, Sub(box) box.DialogResult = button)
    End Function

    ''' <summary>E210's FE details typed over what they hold, the start date ticked and Update clicked (an FTE over 1 flagged on its field), then loaded again.</summary>
    Private Sub FEWSave()
        OpenStaffData(Sub(frm)
                      TypeInto(Member(frm, "txtCampusIdentifier"), "NORTH", True)
                      TypeInto(Member(frm, "txtFullTimeEquivalent"), "1.5", True)
                      ClickOn(Member(frm, "dtEmploymentStartDate"))
                      ClickTab(Member(frm, "tpMainContract"))
                      TypeInto(Member(frm, "txtAnnualSalary"), "30000", True)
                      TypeInto(Member(frm, "txtWeekContractedHours"), "37", True)
                      TypeInto(Member(frm, "txtWeeksAYearContractedToWork"), "52", True)
                      Result("message", Answer(Sub() ClickOn(Member(frm, "btnUpdate"))))
                      Result("fteError", Member(frm, "ErrProvider").GetError(Member(frm, "txtFullTimeEquivalent")))
                      Result("campusError", Member(frm, "ErrProvider").GetError(Member(frm, "txtCampusIdentifier")))
                  End Sub)
        Result("savedCampus", Sql("select CAMPUS_ID from PNLEMPFEW where EMP_ID = 'E210'"))
        OpenStaffData(Sub(frm)
                      Result("loadedCampus", Member(frm, "txtCampusIdentifier").Text)
                      Result("loadedFte", Member(frm, "txtFullTimeEquivalent").Text)
                  End Sub)
    End Sub

    ''' <summary>The blank DfE programme Added to E210 (stores nothing), then a programme added (stored at once) and removed.</summary>
    Private Sub FEWDfeProgramme()
        OpenStaffData(Sub(frm)
                      ClickTab(Member(frm, "tpDFEProgrammes"))
                      Dim list As ComboBox = Member(frm, "cmbDFEProgramme")
                      ' Down pressed in the list until it shows the programme (not at all where the list has none such), then Add clicked.
                      Dim add = Sub(programme As String)
                                    PressKey(list, list.FindStringExact(programme) + 1)
                                    ClickOn(Member(frm, "btnAddDFEProgramme"))
                                End Sub
                      add("")
                      Result("blank", Sql("select count(*) from PNLFEWEMPDFEMAP where EMP_ID = 'E210'"))
                      add("Dfeprog one")
                      Result("added", Sql("select DFE_PROG_ID from PNLFEWEMPDFEMAP where EMP_ID = 'E210'"))
                      PressKey(Member(frm, "lstDFEProgrammes"), 1)
                      Answer(Sub() ClickOn(Member(frm, "btnRemoveDFEProgramme")), DialogResult.Yes)
                      Result("listed", Member(frm, "lstDFEProgrammes").Items.Count)
                  End Sub)
        Result("stored", Sql("select count(*) from PNLFEWEMPDFEMAP where EMP_ID = 'E210'"))
    End Sub

    ''' <summary>A job role chosen on the Job Role(s) tab and saved for E210, loaded again, then removed and saved.</summary>
    Private Sub FEWJobRole()
        OpenStaffData(Sub(frm)
                      ' The role list clicked, then Down pressed twice: past its blank entry to "Rol one".
                      ClickTab(Member(frm, "tpJobRoles"))
                      ClickOn(Member(frm, "cmbRole1"))
                      PressKey(Member(frm, "cmbRole1"), 2)
                      Answer(Sub() ClickOn(Member(frm, "btnUpdate")))
                  End Sub)
        Result("savedRole", Sql("select ROLE_ID from PNLFEWEMPROLMAP where EMP_ID = 'E210'"))
        OpenStaffData(Sub(frm)
                      Result("loadedRole", Member(frm, "cmbRole1").Text)
                      ClickTab(Member(frm, "tpJobRoles"))
                      ClickOn(Member(frm, "btnRemoveJobRole1"))
                      Answer(Sub() ClickOn(Member(frm, "btnUpdate")))
                  End Sub)
        Result("roles", Sql("select count(*) from PNLFEWEMPROLMAP where EMP_ID = 'E210'"))
    End Sub

    ''' <summary>E210's FE record saved by Update, then deleted by Delete with its roles and programmes.</summary>
    Private Sub FEWDelete()
        OpenStaffData(Sub(frm)
                      TypeInto(Member(frm, "txtCampusIdentifier"), "EAST", True)
                      Answer(Sub() ClickOn(Member(frm, "btnUpdate")))
                      Result("before", Sql("select count(*) from PNLEMPFEW where EMP_ID = 'E210'"))
                      Answer(Sub() ClickOn(Member(frm, "btnDelete")), DialogResult.Yes)
                      Result("closed", Not frm.Visible)
                  End Sub)
        Result("after", Sql("select count(*) from PNLEMPFEW where EMP_ID = 'E210'"))
    End Sub

    ''' <summary>E100's FE Workforce Details from the HR Record tree: the surname shown, a campus typed and a gender chosen, saved by OK.</summary>
    Private Sub FEWDetails()
        HRDataFunctions.gDataUpdate("DELETE FROM PNLEMPFEW WHERE VARIATION_ID = 'SELV' AND EMP_ID = 'E100'")
        OpenHRRecordItem("E100", "GarraRia.frmPersonFewMaintenance.A",
                         Sub(frm)
                             Result("surname", Member(frm, "txtLastName").Text)
                             TypeInto(Member(frm, "txtCampusId"), "CAMP01")
                             ' The gender list clicked, then Down pressed three times: past its blank entry and "Gen one" to "Gen two".
                             ClickOn(Member(frm, "cmbGender"))
                             PressKey(Member(frm, "cmbGender"), 3)
                             ClickOn(Member(frm, "cmdOK"))
                         End Sub)
        Result("campus", Sql("select CAMPUS_ID from PNLEMPFEW where VARIATION_ID = 'SELV' AND EMP_ID = 'E100'"))
        Result("gender", Sql("select GEN_ID from PNLEMPFEW where VARIATION_ID = 'SELV' AND EMP_ID = 'E100'"))
    End Sub

    ''' <summary>E100's highest qualification taught chosen in FE Workforce Details and saved by OK, while the English list holds one qualification more.</summary>
    Private Sub FEWQualification()
        HRDataFunctions.gDataUpdate("DELETE FROM PNLEMPFEW WHERE VARIATION_ID = 'SELV' AND EMP_ID = 'E100'")
        HRDataFunctions.gDataUpdate("INSERT INTO PNLFEWHIGHQUALENGLISH (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', 'A', 'Advanced English')")
        Try
            OpenHRRecordItem("E100", "GarraRia.frmPersonFewMaintenance.A",
                             Sub(frm)
                                 ClickTab(Member(frm, "tbTeacherData"))
                                 ' The list clicked, then Down pressed three times: past its blank entry and "Highqual one" to "Highqual two".
                                 ClickOn(Member(frm, "cmbHighQualTaught"))
                                 PressKey(Member(frm, "cmbHighQualTaught"), 3)
                                 ClickOn(Member(frm, "cmdOK"))
                             End Sub)
        Finally
            HRDataFunctions.gDataUpdate("DELETE FROM PNLFEWHIGHQUALENGLISH WHERE VARIATION_ID = 'SELV' AND CODE_ID = 'A'")
        End Try
        Result("taught", Sql("select HIGHEST_QUAL_TAUGHT from PNLEMPFEW where VARIATION_ID = 'SELV' AND EMP_ID = 'E100'"))
    End Sub

    ''' <summary>E100's sub-role chosen in FE Workforce Details and saved by OK, then opened again, the next sub-role chosen and saved.</summary>
    Private Sub FEWRoleAmend()
        HRDataFunctions.gDataUpdate("DELETE FROM PNLFEWEMPROLMAP WHERE VARIATION_ID = 'SELV' AND EMP_ID = 'E100'")
        ' The sub-role list clicked, then Down pressed: twice past its blank entry to "Subrole one", once more to "Subrole two".
        For Each presses As Integer In {2, 1}
            OpenHRRecordItem("E100", "GarraRia.frmPersonFewMaintenance.A",
                             Sub(frm)
                                 ClickOn(Member(frm, "cmbSubRole"))
                                 PressKey(Member(frm, "cmbSubRole"), presses)
                                 ClickOn(Member(frm, "cmdOK"))
                             End Sub)
        Next
        Result("roles", Sql("select count(*) from PNLFEWEMPROLMAP where VARIATION_ID = 'SELV' AND EMP_ID = 'E100'"))
        Result("subRole", Sql("select SUBROLE_ID from PNLFEWEMPROLMAP where VARIATION_ID = 'SELV' AND EMP_ID = 'E100'"))
    End Sub

    ''' <summary>The staff checks, clicked in Personnel's Enquiries, list each FE employee's errors; a row double-clicked opens that employee's staff data.</summary>
    Private Sub FEWStaffChecks()
        ClickList("Personnel", "JSFEWorkforce.frmStaffChecks")
        Dim checks As Form = Docked.Controls.OfType(Of Form).First()
        Application.DoEvents()
        Result("docked", checks.GetType().Name)
        Dim list As ListView = FindControl(checks, "lvwErrors")
        For Each empId As String In {"E211", "E212"}
            Result(empId, String.Join(",", list.Items.Cast(Of ListViewItem).Where(Function(i) i.Text = empId).Select(Function(i) i.SubItems(2).Text)))
        Next
        Result("opened", OnDialog(Sub() DoubleClickRow(list, list.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "E211")), Sub(frm) Result("openedName", Member(frm, "txtFirstName").Text)))
    End Sub

    ''' <summary>The census checks, clicked in Personnel's Enquiries, of a census file (its name typed, Check clicked): its issues with their contracts' SEQ_IDs; a row double-clicked opens its update screen.</summary>
    Private Sub CensusChecks()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "census-h21.xml")
        IO.File.WriteAllText(file, "<Message><SchoolWorkforceMembers>" &
            CensusMember("E212", "Pat", "Reed", "true", "<Payment><ContractStart>2021-09-01</ContractStart><BasePay>38000</BasePay><PayRange>TU</PayRange></Payment>") &
            CensusMember("E211", "Kim", "Lowe", "false", "<Payment><ContractStart>2021-09-01</ContractStart><BasePay>28000</BasePay><PayRange>TE</PayRange></Payment>" &
                   "<Payment><ContractStart>2022-09-01</ContractStart><BasePay></BasePay><PayRange></PayRange></Payment>") &
            "</SchoolWorkforceMembers></Message>")
        ClickList("Personnel", "JSWorkforceCensus.frmCheckData")
        Dim checks As Form = Docked.Controls.OfType(Of Form).First()
        Application.DoEvents()
        Result("docked", checks.GetType().Name)
        TypeInto(FindControl(checks, "txtFile"), file)
        ClickOn(FindControl(checks, "btnCheck"))
        Dim list As ListView = FindControl(checks, "lvwIssues")
        Result("issues", String.Join(";", list.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.Text, i.SubItems(1).Text, i.SubItems(2).Text, i.SubItems(3).Text, i.Tag.SeqID))))
        Result("opened", OnDialog(Sub() DoubleClickRow(list, list.Items(0))))
    End Sub

    Private Function CensusMember(ByVal empId As String, ByVal forename As String, ByVal surname As String, ByVal qualified As String, ByVal payments As String) As String
        Return "<SchoolWorkforceMember><StaffDetails><StaffMemberID>" & empId & "</StaffMemberID><StaffMemberName><PersonFamilyName>" & surname &
            "</PersonFamilyName><GivenNames><GivenName><PersonGivenName>" & forename & "</PersonGivenName></GivenName></GivenNames></StaffMemberName><QTStatus>" &
            qualified & "</QTStatus><EYTStatus>false</EYTStatus><QTLStatus>false</QTLStatus></StaffDetails><Contracts><ContractOrServiceAgreement><Post>TCH</Post>" &
            payments & "</ContractOrServiceAgreement></Contracts></SchoolWorkforceMember>"
    End Function

End Module
