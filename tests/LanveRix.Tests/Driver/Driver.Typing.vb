Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports GarraRia

''' <summary>
''' Text typed by a user into the maintenance screens' text boxes: a click on the box,
''' then the key messages of each character (TypeInto); the screen saved with the Form tab's Save. The
''' vacancy's, the candidate's and the contract's boxes are typed into in RecruitmentFromDesktop and
''' ContractNewFromDesktop.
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

End Module
