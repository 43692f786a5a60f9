' Loads the accident-record maintenance form and fills a PDF accident report from its controls. On
' load, arguments are read once and the form is painted once, but the form's values are recorded
' on every load. subOutputToPDF checks that the template file named by the F2058 INI setting
' exists. It then picks the F2508 or F2508A output. subF2508Doc writes one PDF field per call,
' naming each field through fncRIDDORMap or a fixed name.
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalVariables
Imports GarraRia.HRScreenFunctions

Partial Public Class frmAccidentRecord
    Inherits GarraRia.frmDrarovikMaint

    Private Sub frmAccidentRecord_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The Static counter keeps its value across Load calls, so arguments are read only on the
        ' first load.
        Static intCount As Integer

        If intCount < 1 Then
            intCount = 1
            GetArguments("")
            MyBase.GetArguments("")
        End If

        ' mstrFormPainted makes painting happen once; in mode E the cost, action and witness
        ' panels are enabled and the main toolbar is disabled.
        If mstrFormPainted <> "Y" Then

            mstrFormPainted = "Y"
            gsubPaintForm(Me, Me.Mode, Me.Entity)
            If Me.Mode = "E" Then
                gexCost.Enabled = True
                gexAction.Enabled = True
                gexWitness.Enabled = True
                tstMain.Enabled = False
            End If

        End If

        ' Runs on every load, after any painting, so the recorded values reflect the painted
        ' controls.
        MyBase.RecordFormValues()

    End Sub

    Private Sub subOutputToPDF()

        ' Without the template file the user gets a message and no PDF is produced.
        If Not gfncFileExists(gfncINI("F2058", True)) Then

            gsubMessage("Function not available.", "Drarovik HR", MsgBoxStyle.OkOnly)
            Exit Sub

        End If

        ' An empty DIS_ID gives the F2508 output; any other text gives F2508A.
        If txtDIS_ID.Text = "" Then
            subF2508Doc()
        Else
            subF2508ADoc()
        End If

    End Sub


    Private Sub subF2508Doc()

        Dim objPDF As Object = Nothing
        Dim objInstance As Object = Nothing

        ' Field writes need both the class instance and an opened document; if either fails,
        ' nothing is written and no message is shown.
        If gfncOpenClass("HRADOBE", objInstance) Then

            If objInstance.gfncGetPDFDoc(objPDF, gfncINI("F2058", True), "QLx Accident Reporting") = True Then

                With objInstance

                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(txtreported_by, False), txtreported_by.Text)

                    Dim strText As String

                    ' Two lookups turn the reporting employee's ID into a job title: the
                    ' employee's JOB_ID from PNLEMPMST, then that job's DESCRIPTION from PNLJOB.
                    strText = gfncGetDataItem("PNLEMPMST", txtREPORTED_EMP_ID.Text, "JOB_ID", "")

                    strText = gfncGetDataItem("PNLJOB", strText, "DESCRIPTION", "")

                    .gfncOutputSinglePDFField(objPDF, "parta q2", strText)

                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(txtPHONE_HOME, False), txtPHONE_HOME.Text)
                    .gfncOutputSinglePDFField(objPDF, "parta q4", COMPANY_NAME("", ""))

                    .gfncOutputSinglePDFField(objPDF, "parta q5", fncOrgAddress())

                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(dtpINC_DATE, False), dtpINC_DATE.Text)

                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(txtINC_TIME, False), txtINC_TIME.Text)
                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(cboLOC_ID, False), cboLOC_ID.Text)
                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(cboDEPT_ID, False), cboDEPT_ID.Text)
                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(txtNAME, False), txtNAME.Text)

                    .gfncOutputSinglePDFField(objPDF, "partc q2", fncInjuredAddress())

                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(txtTEL_NO, False), txtTEL_NO.Text)

                    strText = CStr(gfncAge(dtpDATE_BIRTH.Text))

                    .gfncOutputSinglePDFField(objPDF, "partc q4", strText)

                    ' Only M or F write a value; any other selection leaves the field blank.
                    If ddlSEX_ID.SelectedValue = "M" Then
                        .gfncOutputSinglePDFField(objPDF, "partc q5", "Male")
                    ElseIf ddlSEX_ID.SelectedValue = "F" Then
                        .gfncOutputSinglePDFField(objPDF, "partc q5", "Female")
                    End If

                    ' The injured person's job title is filled only when WHO_ID is E, using the
                    ' same two lookups.
                    If cboWHO_ID.SelectedValue = "E" Then

                        strText = gfncGetDataItem("PNLEMPMST", txtEMP_ID.Text, "JOB_ID", "")
                        strText = gfncGetDataItem("PNLJOB", strText, "DESCRIPTION", "")
                        .gfncOutputSinglePDFField(objPDF, "partc q6", strText)

                    End If

                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(ddlEMP_TYPE, False), fncEmpTypeCheckCode())
                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(cboINC_TYPE_ID, False), cboINC_TYPE_ID.Text)
                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(cboBODY_PART_ID, False), cboBODY_PART_ID.Text)
                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(cboSEVERITY_ID, False), cboSEVERITY_ID.Text)

                    .gfncOutputSinglePDFField(objPDF, "part g", gfncNoteText(mstrACC_NOTE_ID))

                    ' The signature block takes today's date and the current user's name, not
                    ' values stored on the record.
                    .gfncOutputSinglePDFField(objPDF, "part h date", Now.ToShortDateString)
                    .gfncOutputSinglePDFField(objPDF, "part h signature", USER_NAME(USER_ID))

                End With

            End If

            ' Releases the document reference whenever the class opened, whether or not the
            ' document loaded.
            objPDF = Nothing

        End If

    End Sub

End Class
