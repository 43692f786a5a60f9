' Fills the named fields of a PDF form, opened from C:\F2508a.pdf, with values from this record
' form's controls and from data-table lookups. subF2508ADoc drives the work: it loads the
' "HRADOBE" class, gets the PDF document, then writes one field at a time. Field names come either
' from string literals or from fncRIDDORMap, which turns a control's name into a field name. The
' address builders and the employment-type decoder supply some of the values.
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRGlobalVariables
Imports GarraRia.HRDataFunctions

Partial Public Class frmAccidentRecord
    Inherits GarraRia.frmDrarovikMaint

#Region " Form Variables "

#End Region

    ''' <summary>
    ''' The steps only run when the class loads and the PDF opens; if either fails, nothing is
    ''' written and no error is raised here.
    ''' </summary>
    Private Sub subF2508ADoc()
        Dim objInstance As Object
        Dim objPDF As Object
        Dim strValue As String

        If gfncOpenClass("HRADOBE", objInstance) Then

            ' objPDF is filled by reference here, and every later gfncOutputSinglePDFField call
            ' writes into that same document object.
            If objInstance.gfncGetPDFDoc(objPDF, "C:\F2508a.pdf", "QLx Accident Reporting") = True Then
                With objInstance

                    ' Passing True picks the disease-report table in fncRIDDORMap; for example,
                    ' txtreported_by becomes "REPORTED_BY", which maps to "part a q1".
                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(txtreported_by, True), txtreported_by.Text)

                    'Employee Position 
                    strValue = gfncGetDataItem("PNLEMPMST", txtREPORTED_EMP_ID.Text, "JOB_ID", "")
                    ' This is a two-step lookup: the employee master gives the JOB_ID, and the job
                    ' table turns that id into a description. An empty id at either step returns
                    ' the "" default.
                    strValue = gfncGetDataItem("PNLJOB", strValue, "DESCRIPTION", "")
                    .gfncOutputSinglePDFField(objPDF, "part a q2", strValue)

                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(txtTEL_NO, True), txtTEL_NO.Text)

                    ' Company name and Address    
                    .gfncOutputSinglePDFField(objPDF, "part a q4", COMPANY_NAME("", ""))
                    .gfncOutputSinglePDFField(objPDF, "part a q5", fncOrgAddress)

                    'Work Address
                    If mstrWORK_ADD_ID <> "" Then
                        ' The work address is only written when a work address id is set, so the
                        ' field stays blank otherwise.
                        .gfncOutputSinglePDFField(objPDF, "part a q6", fncWorkAddress)
                    End If
                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(txtALT_BUS_TYPE, True), txtALT_BUS_TYPE.Text)

                    'Name of the injured
                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(txtNAME, True), txtNAME.Text)

                    'Date of birth
                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(dtpDATE_BIRTH, True), Format(dtpDATE_BIRTH.Text, "DD/MM/YYYY"))

                    'Employee Position
                    If cboWHO_ID.SelectedValue = "E" Then
                        ' The injured person's job is only looked up when the WHO selection is
                        ' "E". For any other choice, "part b q3" is left unfilled.
                        strValue = gfncGetDataItem("PNLEMPMST", txtEMP_ID.Text, "JOB_ID", "")
                        strValue = gfncGetDataItem("PNLJOB", strValue, "DESCRIPTION", "")
                        .gfncOutputSinglePDFField(objPDF, "part b q3", strValue)
                    End If

                    ' "SEX_ID" maps to "part b q4"; the displayed text is lower-cased before it is
                    ' written.
                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(ddlSEX_ID, True), LCase(ddlSEX_ID.Text))
                    ' The field value is a word decoded from the employment type's code rather
                    ' than the list's display text.
                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(ddlEMP_TYPE, True), fncEmpTypeCheckCode)

                    'Type of Illness 
                    strValue = gfncGetDataItem("PNLRIDDOR", txtDIS_ID.Text, "DESCRIPTION", "")
                    ' The disease id is written as its description from the PNLRIDDOR table, not
                    ' as the raw id.
                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(txtDIS_ID, True), strValue)

                    .gfncOutputSinglePDFField(objPDF, fncRIDDORMap(dtpDIS_DATE_DIAG, True), dtpDIS_DATE_DIAG.Text)

                    'Address of Doctor
                    .gfncOutputSinglePDFField(objPDF, "part c q3", fncDocAddress)

                    ' Part d receives the text of the note referenced by mstrDIS_NOTE_ID.
                    .gfncOutputSinglePDFField(objPDF, "part d", gfncNoteText(mstrDIS_NOTE_ID))

                    'Date & Signature
                    .gfncOutputSinglePDFField(objPDF, "part e date", Now.ToShortDateString)
                    .gfncOutputSinglePDFField(objPDF, "part e signature", USER_NAME(USER_ID))

                End With

            End If

            ' The reference is released only on the path where the class loaded.
            objPDF = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Each code gives a fixed word; "S" and any code not listed return an empty string, which
    ''' leaves the PDF field blank.
    ''' </summary>
    Private Function fncEmpTypeCheckCode() As String

        fncEmpTypeCheckCode = ""

        Select Case ddlEMP_TYPE.SelectedValue
            Case "E"
                fncEmpTypeCheckCode = "employee"
            Case "T"
                fncEmpTypeCheckCode = "training scheme"
            Case "W"
                fncEmpTypeCheckCode = "work experience"
            Case "S"
                fncEmpTypeCheckCode = ""
            Case "O"
                fncEmpTypeCheckCode = "other"
        End Select

    End Function

    ''' <summary>
    ''' The first three characters of the control's name, its type prefix, are removed and the rest
    ''' is upper-cased, then looked up. For example, dtpDIS_DATE_DIAG becomes "DIS_DATE_DIAG", which
    ''' maps to "part c q2". A name with no match returns "".
    ''' </summary>
    Private Function fncRIDDORMap(ByVal objControl As Object, Optional ByVal bolReportingDisease As Boolean = False) As String

        Dim strName As String

        strName = objControl.Name
        strName = Mid(strName, 4)
        strName = UCase(strName)

        fncRIDDORMap = ""

        ' The two tables use different field spellings: this one has no space ("parta q1"), while
        ' the disease table uses "part a q1". The optional flag defaults to this table.
        If bolReportingDisease = False Then

            Select Case strName
                ' An empty remainder only occurs for names of three characters or fewer.
                Case ""
                    fncRIDDORMap = "note"
                Case "REPORTED_BY"
                    fncRIDDORMap = "parta q1"
                Case "PHONE_HOME"
                    fncRIDDORMap = "parta q3"
                Case "INC_DATE"
                    fncRIDDORMap = "partb q1"
                Case "INC_TIME"
                    fncRIDDORMap = "partb q2"
                Case "LOC_ID"
                    fncRIDDORMap = "partb q3"
                Case "DEPT_ID"
                    fncRIDDORMap = "partb q4"
                Case "NAME"
                    fncRIDDORMap = "partc q1"
                Case "INJURED_ADDRESS"
                    fncRIDDORMap = "partc q2"
                Case "TEL_NO"
                    fncRIDDORMap = "partc q3"
                Case "EMP_TYPE"
                    fncRIDDORMap = "partc q7"
                Case "INC_TYPE_ID"
                    fncRIDDORMap = "partd q1"
                Case "BODY_PART_ID"
                    fncRIDDORMap = "partd q2"
                Case "SEVERITY_ID"
                    fncRIDDORMap = "partd q3"
                Case "REPORT_GEN_DATE"
                    fncRIDDORMap = "part h date"
                Case "REPORT_GEN_USER"
                    fncRIDDORMap = "part h signature"
            End Select

        Else
            ' Every call in this file passes True, so this table is the one the PDF output relies
            ' on.
            Select Case strName
                Case "REPORTED_BY"
                    fncRIDDORMap = "part a q1"
                Case ""
                    fncRIDDORMap = "part a q2"
                Case "TEL_NO"
                    fncRIDDORMap = "part a q3"
                Case "ALT_BUS_TYPE"
                    fncRIDDORMap = "part a q7"
                Case "NAME" 'Reporting disease
                    fncRIDDORMap = "part b q1"
                Case "DATE_BIRTH"
                    fncRIDDORMap = "part b q2"
                Case "SEX_ID"
                    fncRIDDORMap = "part b q4"
                Case "EMP_TYPE"
                    fncRIDDORMap = "part b q5"

                Case "DIS_ID"
                    fncRIDDORMap = "part c q1"
                Case "DIS_DATE_DIAG"
                    fncRIDDORMap = "part c q2"
                Case "DOC_ADD"
                    fncRIDDORMap = "part c q3"
                Case "NOTE_TEXT"
                    fncRIDDORMap = "part d"
            End Select
        End If

    End Function

    ''' <summary>
    ''' Builds a multi-line injured person's address from the injured person's boxes (txtaddN and
    ''' txtpcode). Empty parts add no line.
    ''' </summary>
    Private Function fncInjuredAddress() As String

        Dim strAddress As String

        ' Each non-empty box adds one line followed by vbCrLf, so blank boxes leave no gaps.
        strAddress = ""
        fncInjuredAddress = ""

        If txtadd1.Text <> "" Then
            strAddress = strAddress & txtadd1.Text & vbCrLf
        End If

        If txtadd2.Text <> "" Then
            strAddress = strAddress & txtadd2.Text & vbCrLf
        End If

        If txtadd3.Text <> "" Then
            strAddress = strAddress & txtadd3.Text & vbCrLf
        End If


        If txtadd4.Text <> "" Then
            strAddress = strAddress & txtadd4.Text & vbCrLf
        End If

        If txtadd5.Text <> "" Then
            strAddress = strAddress & txtadd5.Text & vbCrLf
        End If

        If txtpcode.Text <> "" Then
            strAddress = strAddress & txtpcode.Text & vbCrLf
        End If

        If strAddress <> "" Then
            ' Mid trims one character from the end of the joined string; an all-blank address
            ' skips this step and returns "".
            fncInjuredAddress = Mid(strAddress, 1, Len(strAddress) - 1)
        End If

    End Function

    ''' <summary>
    ''' This mirrors fncInjuredAddress, but reads the five work-address boxes and the work postcode,
    ''' in order.
    ''' </summary>
    Private Function fncWorkAddress() As String

        Dim strAddress As String

        strAddress = ""
        fncWorkAddress = ""

        If txtWORK_ADD_1.Text <> "" Then
            strAddress = strAddress & txtWORK_ADD_1.Text & vbCrLf
        End If

        If txtWORK_ADD_2.Text <> "" Then
            strAddress = strAddress & txtWORK_ADD_2.Text & vbCrLf
        End If

        If txtWORK_ADD_3.Text <> "" Then
            strAddress = strAddress & txtWORK_ADD_3.Text & vbCrLf
        End If


        If txtWORK_ADD_4.Text <> "" Then
            strAddress = strAddress & txtWORK_ADD_4.Text & vbCrLf
        End If

        If txtWORK_ADD_5.Text <> "" Then
            strAddress = strAddress & txtWORK_ADD_5.Text & vbCrLf
        End If

        If txtWORK_PCODE.Text <> "" Then
            strAddress = strAddress & txtWORK_PCODE.Text & vbCrLf
        End If

        If strAddress <> "" Then
            ' The same one-character trim applies; for example, "Unit 2" plus vbCrLf plus "AB1
            ' 2CD" plus vbCrLf loses its last character.
            fncWorkAddress = Mid(strAddress, 1, Len(strAddress) - 1)
        End If

    End Function


End Class
