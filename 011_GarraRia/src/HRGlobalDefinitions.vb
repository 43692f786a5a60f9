Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports GarraRia.JsString
Imports GarraRia.JSDateFunctions
Imports GarraRia.JsGeneralFunctions
Imports log4net
Imports GarraRia.clsEncryption
Imports System.Security.Principal
Imports System.Xml
Imports GarraRia.HRGlobal
Imports Microsoft.Win32
Imports GarraRia.clsPension
Imports GarraRia.GarraRia.DateUtils
Imports Microsoft.VisualBasic.Compatibility

Partial Public Module HRGlobalDefinitions

    ''' <summary>
    ''' Maps a reference (a code or a keyword) to a business class name and also rewrites strModule
    ''' by reference. Both values are trimmed and upper-cased first, so matching ignores case and
    ''' surrounding spaces, and the caller always gets the normalised module back.
    ''' </summary>
    Public Function gfncGetBusClassName(ByRef strModule As String, ByVal strReference As String) As String

        Dim strBusClassName As String = String.Empty

        ' Starts the result as an empty string, so a blank reference or one that matches no case
        ' returns "".
        gfncGetBusClassName = strBusClassName

        ' strModule is ByRef, so this upper-cased, trimmed value reaches the caller even when no
        ' case below matches.
        strModule = UCase(Trim(strModule))
        strReference = UCase(Trim(strReference))

        Select Case strReference
            Case ""
                gfncGetBusClassName = strBusClassName
                Exit Function

            Case "74"
                strBusClassName = "NewHRRecords"
                strModule = "PAY"

            Case "PNLEMPABS", "ABSENCE"
                strBusClassName = "Absence"
                strModule = "PNL"

            Case "PNLEMPSIRHE", "PNLEMPSIRCO", "HESA", "SIR_HE"
                strBusClassName = "SIR_HE"
                strModule = "PNL"

            Case "POST_REVIEW"
                strBusClassName = "PostReview"
                strModule = "PNL"

            Case "QUERY", "QUERIES", "HRQUERIES", "HRQUERY", "HR_QUERY"
                strBusClassName = "HRQuery"
                strModule = "ADM"

            ' The numeric codes here are matched as exact two-character strings, so "6" does not
            ' match "06".
            Case "REPORTING", "REPORTINGDATA", "06", "09", "10", "18", "19", "21", "22", "25", "27", "31", "32", "44", "49", "51", "52", "53", "54", "55", "63", "64", "67", "72", "75", "76", "86", "88"
                strBusClassName = "ReportingData"
                ' ReportingData is the only case that respects the incoming module: a caller
                ' passing " adm " keeps ADM, while any other module becomes PAY.
                If strModule <> "ADM" Then
                    strModule = "PAY"
                End If

            Case "CREATE_DATABASE"
                strBusClassName = "CreateDatabase"
                strModule = "ADM"

            Case "XMLINTERFACE", "XML", "INTERFACE"
                strBusClassName = "XMLInterface"
                strModule = "ADM"

            Case "AUDITS", "AUDITDATA", "04", "16", "35", "46", "82", "83", "84"
                strBusClassName = "AuditData"
                strModule = "PAY"

            Case "PAYSLIPS", "PAYSLIPDATA", "14"
                strBusClassName = "PayslipData"
                strModule = "PAY"

            Case "BALANCES", "BALANCEDATA", "P60"
                strBusClassName = "Balances"
                strModule = "PAY"

            Case "PENSIONS", "34", "40", "62", "71"
                strBusClassName = "Pensions"
                strModule = "PAY"

            Case "47", "57", "58", "59", "60", "77"
                strBusClassName = "FinanceData"
                strModule = "PAY"

            Case "05", "07", "11", "12", "20", "41", "65", "73"
                strBusClassName = "TransactionData"
                strModule = "PAY"

            Case "30", "43"
                strBusClassName = "FixedData"
                strModule = "PAY"

            Case "69", "P45", "P45DATA"
                strBusClassName = "P45Data"
                strModule = "PAY"

            Case "P14", "P14S", "P35_LIST", "17"
                strBusClassName = "P14Data"
                strModule = "PAY"

            Case "P35", "RECON_SUMMARY", "23"
                strBusClassName = "P35Data"
                strModule = "PAY"

            Case "50", "JOURNAL", "JOURNAL_DATA", "JOURNAL_SUMMARY"
                strBusClassName = "JournalData"
                strModule = "PAY"

            Case "BACS", "26", "45", "13"
                strBusClassName = "BACS"
                strModule = "PAY"

        End Select

        ' An unmatched reference falls through with the name still empty, but strModule stays
        ' normalised rather than being reset.
        gfncGetBusClassName = strBusClassName

    End Function

    '*********************************************

    Public Function gfncSetFields(ByVal strEntity As String, ByVal strPropList As String, ByVal strFriendlyList As String, ByVal strFieldNameList As String, Optional ByRef strFieldData As String = "") As String

        ' Builds a comma-separated column list for strEntity from a comma-separated property list,
        ' translating each property through gfncSwapName with the friendly and field-name lists.
        ' When strFieldData is "POPUP" it returns the foreign-key table list instead.
        Dim i As Object
        Dim strField As String
        Dim strFieldList As String = ""
        Dim strPopupFields As String = ""
        Dim strFKTable As String
        Dim varValue As Object

        ' With a blank entity the function returns "" and leaves strFieldData untouched.
        gfncSetFields = ""

        strEntity = UCase(Trim(strEntity))

        If strEntity <> "" Then

            ' strFieldData is ByRef, so the caller also receives this upper-cased, trimmed mode.
            strFieldData = UCase(Trim(strFieldData))

            ' A blank property list is given an empty array so the loop runs zero times.
            If strPropList = "" Then
                varValue = New String() {}
            Else
                varValue = Split(strPropList, ",")
            End If

            For Each i In varValue

                ' The ">" format string upper-cases the property before it is looked up.
                strField = UCase(Trim(VB6.Format(i, ">")))
                strField = gfncSwapName(strField, strFriendlyList, strFieldNameList)

                'If the property has no field number on the dataview record
                If strField = "" Then
                    ' An unmapped property is kept without the entity prefix, so it passes through
                    ' as a literal column or expression.
                    strField = VB6.Format(i, ">")
                    strFieldList = strFieldList & strField & ","
                Else
                    ' In POPUP mode every mapped field adds one comma-terminated slot, empty when
                    ' it has no FK table, so the slots stay aligned with the mapped fields. For
                    ' example, field A with table T followed by field B with none builds "T,,",
                    ' which is returned as "T,".
                    If strFieldData = "POPUP" Then
                        strFKTable = gfncGetFKTable(strEntity, strField)

                        strFKTable = UCase(Trim(strFKTable))
                        If strFKTable <> "" Then
                            strPopupFields = strPopupFields & strFKTable
                        End If
                        strPopupFields = strPopupFields & ","
                    End If

                    ' Mapped fields are qualified as ENTITY.FIELD. In POPUP mode this list is
                    ' built but not returned.
                    strFieldList = strFieldList & strEntity & "." & strField & ","
                End If

            Next i

            ' For example, entity "emp" with properties "name,x", where only NAME maps to SURNAME,
            ' returns "EMP.SURNAME,X".
            Select Case UCase(strFieldData)
                Case "POPUP"
                    gfncSetFields = ""

                    If strPopupFields <> vbNullString Then
                        gfncSetFields = Left(strPopupFields, Len(strPopupFields) - 1)
                    End If

                Case Else
                    If strFieldList = vbNullString Then
                        ' An empty field list falls back to "*", meaning all columns.
                        gfncSetFields = "*"
                    Else
                        gfncSetFields = Left(strFieldList, Len(strFieldList) - 1)
                    End If
            End Select

        End If 'Not entity name was passed

        Exit Function

    End Function

End Module
