Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports GarraRia

''' <summary>
''' Text typed by a user into the maintenance screens' text boxes (issue 43): a click on the box,
''' then the key messages of each character (TypeInto); the screen saved with the Form tab's Save.
''' </summary>
Partial Module Driver

    ''' <summary>A visitor's accident, New on the Accident Records list, its name (a Normal box) and address's town typed, then saved.</summary>
    Private Sub TypedAccident()
        Dim container As Control = OpenList("Accident Recording", "GarraRia.frmGrid.PNLEMPACD.JSAccidentRecording.frmAccidentRecord")
        ClickTool("Modules", "modulesNew")
        Dim frm As frmDrarovikMaint = container.Controls(0)
        Dim seqId As String = frm.KeyValue
        FillVisitorAccident(frm, String.Empty)
        TypeInto(FindControl(frm, "txtNAME"), "Sid Visitor")
        TypeInto(FindControl(frm, "txtadd2"), "Selby")
        Result("typed", FindControl(frm, "txtNAME").Text)
        ClickTool("Form", "formSave")
        Result("saved", Sql("SELECT CONCAT(ACC_NAME, ', ', (SELECT CONCAT(ADD_1, ' ', ADD_2) FROM ADMADRES WHERE SEQ_ID = PNLEMPACD.ADD_ID)) FROM PNLEMPACD WHERE SEQ_ID = '" & seqId & "'"))
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPACD WHERE SEQ_ID = '" & seqId & "'", "")
    End Sub

    ''' <summary>
    ''' New on the Vacancies list: its code (upper-cased) and title (Number boxes) typed and a letter
    ''' typed into its hours (a Numeric box), then saved; a candidate added on its candidate grid,
    ''' its names and address (ReadOnly-state boxes) typed, then saved.
    ''' </summary>
    Private Sub TypedVacancyAndCandidate()
        HRDataFunctions.gfncExecute("DELETE FROM PNLCAND WHERE VACANCY_ID = 'R5V1'", "")
        HRDataFunctions.gfncExecute("DELETE FROM PNLVACANT WHERE CODE_ID = 'R5V1'", "")
        Dim container As Control = OpenList("Recruitment", "GarraRia.frmGrid.PNLVACANT.QuaneLia.frmVacancy")
        ClickTool("Modules", "modulesNew")
        Dim frm As frmDrarovikMaint = container.Controls(0)
        TypeInto(FindControl(frm, "txtCODE_ID"), "r5v1")
        TypeInto(FindControl(frm, "txtDESCRIPTION"), "Head of Art")
        TypeInto(FindControl(frm, "txtHOURS"), "3x")
        Result("vacancyTyped", FindControl(frm, "txtCODE_ID").Text & ", " & FindControl(frm, "txtDESCRIPTION").Text & ", " & FindControl(frm, "txtHOURS").Text)
        ClickTool("Form", "formSave")
        Result("vacancy", Sql("SELECT CONCAT(CODE_ID, ', ', DESCRIPTION, ', ', HOURS) FROM PNLVACANT WHERE CODE_ID = 'R5V1'"))

        Dim candidate As frmDrarovikMaint = CandidateFromGrid(EditRow(container, "CODE_ID", "R5V1"), DrarovikGridButtons.ButtonClicked.AddButton)
        TypeInto(FindControl(candidate, "txtCAN_FORENAME"), "Rae")
        TypeInto(FindControl(candidate, "txtCAN_SURNAME"), "Rowe")
        TypeInto(FindControl(candidate, "txtADD_1"), "7 Dale Road")
        Result("candidateTyped", FindControl(candidate, "txtCAN_SURNAME").Text)
        ClickTool("Form", "formSave")
        Result("candidate", Sql("SELECT CONCAT(CAN_FORENAME, ' ', CAN_SURNAME, ', ', ADD_1) FROM PNLCAND WHERE VACANCY_ID = 'R5V1'"))
    End Sub

    ''' <summary>New on the Session Contracts list, its description typed, then saved.</summary>
    Private Sub TypedContract()
        HRDataFunctions.gfncExecute("DELETE FROM PAYCONDET WHERE CONTRACT_ID = '905'", "")
        HRDataFunctions.gfncExecute("DELETE FROM PAYCON WHERE CODE_ID = '905'", "")
        Dim container As Control = ContractList()
        ClickTool("Modules", "modulesNew")
        Dim frm As Control = container.Controls(0)
        FillContract(frm, "905", String.Empty, New Date(2026, 2, 3), New Date(2026, 2, 10), "2")
        TypeInto(FindControl(frm, "txtDESCRIPTION"), "Tuesday life drawing")
        ClickTool("Form", "formSave")
        Result("contract", Sql("SELECT DESCRIPTION FROM PAYCON WHERE CODE_ID = '905'"))
    End Sub

End Module
