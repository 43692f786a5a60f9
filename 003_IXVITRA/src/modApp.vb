' Reads and writes string settings under HKEY_CURRENT_USER, formats Janus GridEX lists, and loads
' template data from the shared web service. It also copies an employee list into the PNLEMPMST,
' PNLEMPMSTX and PNLEMPHESAP tables. gfncEmpIdList and gfncSynchroniseEmployeeDB both run a
' template search through the same mobjInputForTemplateResult object. Each sets TemplateId and the
' search criteria on it just before calling GetTemplateResultAsDataSet. During synchronisation,
' each row's employee reference is checked and the PNLEMPMST record is found or created. The name,
' ID and date columns are then copied across, with the name split into parts by the
' fncKNOWNAS…fncSURNAME helpers.
Imports Microsoft.Win32
Imports Janus.Windows.GridEX
Imports System.Data
Imports GarraRia
Imports GarraRia.GlobalEnvironment
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRGlobalVariables

Module modApp
#Region "Public Methods"

    ''' <summary>
    ''' Returns the named value from the key below HKEY_CURRENT_USER, so keyName is a relative path
    ''' such as "Software\App". A missing value yields the empty default, while a missing key makes
    ''' Registry.GetValue return Nothing.
    ''' </summary>
    Function QueryValue(ByVal keyName As String, ByVal valueName As String) As String

        Return Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\" & keyName, valueName, "")

    End Function

    ''' <summary>
    ''' Writes under the same HKEY_CURRENT_USER root that QueryValue reads from; Registry.SetValue
    ''' creates the key when it is absent.
    ''' </summary>
    Public Sub SetKeyValue(ByVal keyName As String, ByVal valueName As String, ByVal value As Object, ByVal valueKind As RegistryValueKind)

        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\" & keyName, valueName, value, valueKind)

    End Sub

    ''' <summary>
    ''' Sets up a read-only, horizontally ruled Office 2003 grid with auto-sized columns. When
    ''' bolTemplatesGrid is set, it shows only rows whose menu_type is 3.
    ''' </summary>
    Public Sub gsubListBoxFormat(ByRef objGrid As GridEX, Optional ByVal bolTemplatesGrid As Boolean = False)
        With objGrid
            ' Columns are rebuilt from the bound data first, so the menu_type column used by the
            ' filter below exists when it is looked up.
            .RetrieveStructure(True)
            .VisualStyle = VisualStyle.Office2003
            .GridLines = GridLines.Horizontal
            .GroupByBoxVisible = False
            .AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
            .ColumnAutoResize = True
            If bolTemplatesGrid Then
                .RootTable.FilterCondition = New Janus.Windows.GridEX.GridEXFilterCondition(objGrid.RootTable.Columns("menu_type"), Janus.Windows.GridEX.ConditionOperator.Equal, 3) 'MyImportFile TemplatesId
            End If

            ' The focused cell and the selection of an unfocused grid share one navy/white style,
            ' so the highlighted row looks the same whether or not the grid has focus.
            With .FocusCellFormatStyle
                .BackColor = Color.Navy
                .ForeColor = Color.White
            End With
            With .SelectedInactiveFormatStyle
                .BackColor = Color.Navy
                .ForeColor = Color.White
            End With
        End With
    End Sub
    ''' <summary>
    ''' Any exception from the web service call or the conversion is swallowed, so callers must test
    ''' the result for Nothing before binding it.
    ''' </summary>
    Public Function gfncGetTemplates(Optional ByVal strFormList As String = "", Optional ByVal strDescrList As String = "") As Object

        Try

            ' Callers bind the list as a table (template_id, description, ...).
            gfncGetTemplates = gfncTemplateListToDataSet(mobjWebService.GetTemplateList(String.Empty, String.Empty, mobjWSCredentials))

        Catch
            gfncGetTemplates = Nothing

        End Try

    End Function
    ''' <summary>
    ''' Runs the template's search and joins the employee IDs of all result rows with "-!-". It
    ''' returns an empty string when the web service is not logged in. Errors from the web service
    ''' are not caught here, so they reach the caller.
    ''' </summary>
    Function gfncEmpIdList(ByVal lngTemplateId As Long, Optional ByVal strEmpIdFieldName As String = "") As String

        Dim strEmployeeId As String
        Dim objResults As New DataSet
        Dim objWebserviceData As New DataSet
        Dim strEmpIdList As String = String.Empty

        If Not mbolWebServiceLoggedIn Then Return String.Empty

        'Get Template Columns and Parameters
        gsubSetTemplateParameters(lngTemplateId, objWebserviceData)

        'Obtain the filter parameters for this search:
        Dim searchCriteria As Object = mobjWebService.GetSearchCriteria(lngTemplateId, True, mobjWSCredentials)
        'Perform the search:
        With mobjInputForTemplateResult
            ' The shared input object is refilled on each call, so its values always belong to the
            ' most recent search made by this module.
            .TemplateId = lngTemplateId
            .SearchCriteriaPropertiesList = searchCriteria.SearchCriteriaPropertiesList
        End With
        objResults = mobjWebService.GetTemplateResultAsDataSet(mobjInputForTemplateResult, mobjWSCredentials).TemplateResult
        ' Without a field name (Global Flood) the template's first column holds the employee ids.
        If strEmpIdFieldName = String.Empty Then strEmpIdFieldName = objResults.Tables(0).Columns(0).ColumnName

        'Output result
        For Each objRow As DataRow In objResults.Tables(0).Rows
            ' A null ID cell turns into an empty string, which leaves an empty entry in the list,
            ' as in "A-!--!-C".
            strEmployeeId = Trim$(objRow.Item(strEmpIdFieldName).ToString & "")
            strEmpIdList = strEmpIdList & "-!-" & strEmployeeId
        Next

        ' Drops the leading separator, for example "-!-A-!-B" becomes "A-!-B"; with no rows the
        ' list stays empty.
        strEmpIdList = Mid(strEmpIdList, 4)

        Return strEmpIdList

    End Function
    Public Sub gsubSetTemplateParameters(ByVal lngTemplateId As Long, ByRef objDataSet As DataSet)
    End Sub

    ''' <summary>
    ''' Returns True after all rows are processed and False on a setup error or an exception, with
    ''' the messages in strError. Row-level rejections are added to strError while still returning
    ''' True, so callers should check strError even on success.
    ''' </summary>
    Public Function gfncSynchroniseEmployeeDB(ByRef strError As String, Optional ByVal bolClearTable As Boolean = False) As Boolean
        'Purpose : To synchronise the employee database with the
        '			details from the specific template search set
        '			up for the establishment.

        '************* Warning - this is set-up to work for the Civil Service templates - the program will need to be able to cope with other templates *******

        Dim objDataSet As New DataSet
        Dim objSynchronisationTable As DataTable = Nothing
        Dim lngTemplateId As Long
        Dim lngEmpReferenceCol As Integer = -1
        Dim lngHesaIdCol As Integer = -1
        Dim lngNameCol As Integer = -1
        Dim lngBirthDateCol As Integer = -1
        Dim lngFromDateCol As Integer = -1
        Dim lngToDateCol As Integer = -1

        Dim strText As String

        Try

            'Complete the execute at the end of this routine.
            gfncSynchroniseEmployeeDB = False
            Dim bolADM As Boolean
            'Determine Template used to create synchronisation dataset
            Dim strTemplate As String = gGetParameter(String.Empty, "PNL", "HESASQL_ID", "", "")
            ' A HESASQL_ID parameter selects the enquiry path (bolADM); only when it is empty is
            ' BROWSER_ID used to run a web service template.
            If strTemplate <> String.Empty Then
                bolADM = True
            Else
                strTemplate = gGetParameter(String.Empty, "PNL", "BROWSER_ID", "", "")
                bolADM = False
            End If

            ' Both paths need a numeric setting, so an empty or non-numeric value stops the sync
            ' before any table is touched.
            If Not IsNumeric(strTemplate) Then
                strError = "No synchronisation setup."
                Return False
            End If

            ' These parameters give the source column names that are matched against the result
            ' table below; a name that matches no column leaves its index at -1, and that field is
            ' not synchronised.
            Dim strHRIS_REF_FieldName As String = gGetParameter(String.Empty, "PNL", "RES_FIELD", "", "")
            Dim strHESA_ID_FieldName As String = gGetParameter(String.Empty, "PNL", "HESA_ID_FIELD", "", "")
            Dim strName_FieldName As String = gGetParameter(String.Empty, "PNL", "NAME_FIELD", "", "")
            Dim strDob_FieldName As String = gGetParameter(String.Empty, "PNL", "DOB_FIELD", "", "")
            Dim strFrom_FieldName As String = gGetParameter(String.Empty, "PNL", "FROM_FIELD", "", "")
            Dim strTo_FieldName As String = gGetParameter(String.Empty, "PNL", "TO_FIELD", "", "")
            gGetParameter(String.Empty, "PNL", "SEX_FIELD", "", "")

            If bolADM Then

                ' If the enquiry fails, objSynchronisationTable stays Nothing. The column scan then
                ' throws, and the Catch reports the message with a False result.
                If gfncEnquiryDataSet(gfncNoteText(strTemplate), objDataSet) Then
                    objSynchronisationTable = objDataSet.Tables(0)
                End If

            Else
                'Get Template Values
                lngTemplateId = CLng(strTemplate)

                'Obtain the filter parameters for this search:
                Dim searchCriteria As Object = mobjWebService.GetSearchCriteria(lngTemplateId, True, mobjWSCredentials)
                'Perform the search:
                With mobjInputForTemplateResult
                    .TemplateId = lngTemplateId
                    .SearchCriteriaPropertiesList = searchCriteria.SearchCriteriaPropertiesList
                End With

                ' Uses the same search sequence as gfncEmpIdList, and the first table of the
                ' result becomes the synchronisation source.
                objDataSet = mobjWebService.GetTemplateResultAsDataSet(mobjInputForTemplateResult, mobjWSCredentials).TemplateResult
                objSynchronisationTable = objDataSet.Tables(0)

            End If

            ' The clear runs before the column check below, so a missing employee reference field
            ' still leaves both tables emptied for this variation.
            If bolClearTable Then

                gDataUpdate("DELETE FROM PNLEMPHESAP WHERE VARIATION_ID = '" & VARIATION_ID() & "'", "")
                gDataUpdate("DELETE FROM PNLEMPHESAC WHERE VARIATION_ID = '" & VARIATION_ID() & "'", "")

            End If

            Dim objHESAPerson As Object = New Object()
            Dim bolOpen As Boolean = False
            ' If the class cannot be opened, no empty person records are created, but the
            ' PNLEMPHESAP field updates further down still run.
            bolOpen = gfncOpenClass("PNLEMPHESAP", objHESAPerson)

            With objSynchronisationTable

                Dim index As Integer
                ' Only exact column name matches set an index, and each index is kept as -1 when
                ' no column matches.
                For index = 0 To .Columns.Count - 1

                    If .Columns(index).ColumnName = strHRIS_REF_FieldName Then lngEmpReferenceCol = index
                    If .Columns(index).ColumnName = strHESA_ID_FieldName Then lngHesaIdCol = index
                    If .Columns(index).ColumnName = strName_FieldName Then lngNameCol = index
                    If .Columns(index).ColumnName = strDob_FieldName Then lngBirthDateCol = index
                    If .Columns(index).ColumnName = strFrom_FieldName Then lngFromDateCol = index
                    If .Columns(index).ColumnName = strTo_FieldName Then lngToDateCol = index

                Next index

                ' The employee reference is the only required column, because every row is looked
                ' up and written by it.
                If lngEmpReferenceCol = -1 Then
                    strError = "Please supply Employee Reference field in System Definitions"
                    Return False
                End If

                'going through hesa load table row by row
                For Each objRow As DataRow In objSynchronisationTable.Rows

                    Dim bolAddCol As Boolean = True
                    ' Read by column position from ItemArray, using the indexes found above.
                    Dim strEmpRef As String = Trim$(String.Empty & objRow.ItemArray(lngEmpReferenceCol).ToString)

                    'Prevent non-compliant EMP_REF from being imported
                    Dim strPurify As String = strEmpRef
                    ' Quotes and brackets are removed before the reference goes into SQL and the
                    ' tables, so "O'NEIL(1)" is stored as "ONEIL1".
                    strPurify = Replace(strPurify, "'", String.Empty)
                    strPurify = Replace(strPurify, "(", String.Empty)
                    strPurify = Replace(strPurify, ")", String.Empty)
                    ' A rejected row is skipped and its message is added on a new line, so one run
                    ' can report several bad references.
                    If strPurify.Length = 0 Then
                        bolAddCol = False
                        If strError = String.Empty Then
                            strError = "Empty employee reference encountered."
                        Else
                            strError &= vbNewLine & "Empty employee reference encountered."
                        End If
                    End If

                    ' The 10-character limit is checked after purifying, so "AB'CDEFGHIJ" (11
                    ' characters) is accepted as "ABCDEFGHIJ".
                    If strPurify.Length > 10 Then
                        bolAddCol = False
                        If strError = String.Empty Then
                            strError = "The employee reference (" & strPurify & ") is too long. If you require this record to be imported you must change the reference to be 10 characters or less."
                        Else
                            strError &= vbNewLine & "The employee reference (" & strPurify & ") is too long. If you require this record to be imported you must change the reference to be 10 characters or less."
                        End If
                    End If

                    If bolAddCol Then


                        'Get pnlempmst record
                        Dim rsPNLEMPMSTEDL As ADODB.Recordset = rsDataMnt(
                            "SELECT * FROM PNLEMPMST WHERE VARIATION_ID = '" & VARIATION_ID() & "' " & _
                            "AND EMP_ID = '" & strPurify & "'", "")

                        'Add PNLEMPMST record
                        If rsPNLEMPMSTEDL.EOF Then
                            ' The query selects one EMP_ID only, so after the add MoveLast places
                            ' the recordset on the new row for the field writes below.
                            Call subAddEmployee(rsPNLEMPMSTEDL, strPurify)
                            rsPNLEMPMSTEDL.MoveLast()
                        End If

                        'Add PNLEMPHESAP record
                        If bolOpen Then

                            Dim strVariables As String = String.Empty
                            gsubAddArgument(strVariables, "QUERY_ID", String.Empty) 'OK For This To Be String.Empty
                            gsubAddArgument(strVariables, "EMP_ID_LIST", strPurify)
                            gsubAddArgument(strVariables, "CON_ID_LIST", String.Empty)
                            gsubAddArgument(strVariables, "RECORDS", "PERSON")

                            ' Runs before the gfncUpdateDataItem calls below that write STAFFID
                            ' and the dates into PNLEMPHESAP for the same EMP_ID.
                            objHESAPerson.CreateEmpty(strVariables)


                        End If

                        'Synchronise pnlempmst record
                        If lngNameCol > -1 Then

                            ' For "MR JOHN ALAN SMITH" this gives KNOWNAS "JOHN ALAN SMITH",
                            ' TITLE_ID "MR", INITIALS "JA", FORENAME "JOHN ALAN" and SURNAME
                            ' "SMITH". A part that comes out empty leaves the stored field
                            ' unchanged.
                            strText = Trim$(String.Empty & objRow.ItemArray(lngNameCol).ToString)
                            Dim strNamePart As String = fncKNOWNAS(strText)
                            ' fncKNOWNAS and fncFORENAME return a leading space that counts toward
                            ' the 40 characters before subSynchField trims it, so at most 39 name
                            ' characters are kept.
                            subSynchField(rsPNLEMPMSTEDL, "KNOWNAS", Mid$(strNamePart, 1, 40), "S")
                            strNamePart = fncTITLE(strText)
                            subSynchField(rsPNLEMPMSTEDL, "TITLE_ID", Mid$(strNamePart, 1, 5), "S")
                            strNamePart = fncINITIALS(strText)
                            subSynchField(rsPNLEMPMSTEDL, "INITIALS", Mid$(strNamePart, 1, 5), "S")
                            strNamePart = fncFORENAME(strText)
                            subSynchField(rsPNLEMPMSTEDL, "FORENAME", Mid$(strNamePart, 1, 40), "S")
                            strNamePart = fncSURNAME(strText)
                            subSynchField(rsPNLEMPMSTEDL, "SURNAME", Mid$(strNamePart, 1, 40), "S")
                        End If

                        If lngHesaIdCol > -1 Then

                            ' The HESA ID is cut to 20 characters and written both to PNLEMPMST
                            ' and to STAFFID in PNLEMPHESAP.
                            strText = Trim$(String.Empty & objRow.ItemArray(lngHesaIdCol).ToString)
                            strText = Mid$(strText, 1, 20)
                            subSynchField(rsPNLEMPMSTEDL, "HESA_ID", strText, "S")
                            gfncUpdateDataItem("PNLEMPHESAP", strPurify, "STAFFID", strText, "")
                        End If


                        If lngBirthDateCol > -1 Then

                            ' Values that IsDate rejects are ignored, leaving the stored birth
                            ' date as it was.
                            strText = Trim$(String.Empty & objRow.ItemArray(lngBirthDateCol).ToString)
                            If IsDate(strText) Then
                                subSynchField(rsPNLEMPMSTEDL, "DATE_BIRTH", strText, "D")
                                gfncUpdateDataItem("PNLEMPHESAP", strPurify, "BIRTHDTE", strText, "")
                            End If

                        End If


                        If lngFromDateCol > -1 Then
                            'Registered Start Date
                            strText = Trim$(String.Empty & objRow.ItemArray(lngFromDateCol).ToString)

                            If IsDate(strText) Then
                                subSynchField(rsPNLEMPMSTEDL, "DATE_START", strText, "D")
                                gfncUpdateDataItem("PNLEMPHESAP", strPurify, "DATEFHEI", strText, "")
                            End If

                        End If


                        If lngToDateCol > -1 Then
                            strText = Trim$(String.Empty & objRow.ItemArray(lngToDateCol).ToString)

                            ' A supplied leaving date of 31/12/2099 is treated like no date at
                            ' all, so DATE_LEFT and DATELEFT are set to null instead of storing
                            ' it.
                            If IsDate(strText) Then
                                'FCS Expects date_left to be null if a dummy date (31/12/2099) has no been supplied
                                Dim datSupplied As Date = CDate(strText)
                                Dim dat31122099 As Date = CDate("31/12/2099")
                                If datSupplied = dat31122099 Then
                                    rsPNLEMPMSTEDL.Fields("DATE_LEFT").Value = DBNull.Value
                                    gDataUpdate("UPDATE PNLEMPHESAP SET DATELEFT = NULL WHERE VARIATION_ID = '" & VARIATION_ID() & "' AND EMP_ID = '" & strPurify & "'", "")
                                Else
                                    subSynchField(rsPNLEMPMSTEDL, "DATE_LEFT", strText, "D")
                                    gfncUpdateDataItem("PNLEMPHESAP", strPurify, "DATELEFT", strText, "")
                                End If

                            Else
                                ' A blank or invalid leaving date also clears both columns. The
                                ' field is set directly here because subSynchField ignores empty
                                ' values and cannot null a field.
                                rsPNLEMPMSTEDL.Fields("DATE_LEFT").Value = DBNull.Value
                                gDataUpdate("UPDATE PNLEMPHESAP SET DATELEFT = NULL WHERE VARIATION_ID = '" & VARIATION_ID() & "' AND EMP_ID = '" & strPurify & "'", "")
                            End If
                        End If

                        ' Commits every PNLEMPMST field change for this row in one update before
                        ' the recordset is closed.
                        rsPNLEMPMSTEDL.Update()

                        'Close recordsets
                        gsubCloseRecordSet(rsPNLEMPMSTEDL)

                    End If

                Next objRow


                'Have to set object to nothing otherwise vb will not release object from memory.
                objHESAPerson = Nothing

            End With

            ' Reached even when rows were rejected; those rejections are reported only through
            ' strError.
            Return True

        Catch ex As Exception
            ' The function result is still the False set at the start of the Try, and the
            ' exception text is added after any row messages gathered so far.
            If strError = String.Empty Then
                strError = ex.Message.ToString
            Else
                strError &= vbNewLine & ex.Message.ToString
            End If

        End Try

    End Function

    ''' <summary>
    ''' Adds a PNLEMPMST row for the current variation with U_VERSION "!" and all listed flags set
    ''' false, then makes its PNLEMPMSTX row. Any error is swallowed, so the caller carries on with
    ''' the recordset as it is.
    ''' </summary>
    Private Sub subAddEmployee(ByRef rsPNLEMPMST As ADODB.Recordset, ByVal strEMP_ID As String)
        If strEMP_ID <> String.Empty Then
            If strEMP_ID.Length <= 10 Then

                Try

                    rsPNLEMPMST.AddNew()

                    gsubSetValue(rsPNLEMPMST.Fields("VARIATION_ID"), VARIATION_ID(), "S")
                    gsubSetValue(rsPNLEMPMST.Fields("EMP_ID"), strEMP_ID, "S")
                    gsubSetValue(rsPNLEMPMST.Fields("U_VERSION"), "!", "S")
                    gsubSetValue(rsPNLEMPMST.Fields("ni_co"), gfncBooleanToDB(False), "")
                    gsubSetValue(rsPNLEMPMST.Fields("dir_id"), gfncBooleanToDB(False), "")
                    gsubSetValue(rsPNLEMPMST.Fields("sal_spinal"), gfncBooleanToDB(False), "")
                    gsubSetValue(rsPNLEMPMST.Fields("multi_employer"), gfncBooleanToDB(False), "")
                    gsubSetValue(rsPNLEMPMST.Fields("hazard_cond"), gfncBooleanToDB(False), "")
                    gsubSetValue(rsPNLEMPMST.Fields("staff_assess"), gfncBooleanToDB(False), "")
                    gsubSetValue(rsPNLEMPMST.Fields("trade_union"), gfncBooleanToDB(False), "")
                    gsubSetValue(rsPNLEMPMST.Fields("car_driver"), gfncBooleanToDB(False), "")
                    gsubSetValue(rsPNLEMPMST.Fields("car_provided"), gfncBooleanToDB(False), "")
                    gsubSetValue(rsPNLEMPMST.Fields("reg_dis"), gfncBooleanToDB(False), "")
                    gsubSetValue(rsPNLEMPMST.Fields("rel_dis"), gfncBooleanToDB(False), "")
                    gsubSetValue(rsPNLEMPMST.Fields("dependants"), gfncBooleanToDB(False), "")
                    gsubSetValue(rsPNLEMPMST.Fields("allow_london_allow"), gfncBooleanToDB(False), "")

                    rsPNLEMPMST.Update()

                    ' Runs only after the PNLEMPMST update succeeds, since an exception there
                    ' jumps past this call.
                    subCreatePNLEMPMSTXRecord(strEMP_ID)

                Catch ex As Exception


                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives "1"/"0" when DATABASE_TYPE reports SQLOLEDB and "T"/"F" for any other database type.
    ''' </summary>
    Private Function fncBooleanToDB(ByVal bolResponse As Boolean) As String
        'Purpose : Returns 0 -> False, 1 -> True for sqloledb
        '					and  F -> False, T -> True for MS Access

        If Not bolResponse Then bolResponse = False

        If DATABASE_TYPE("") = "SQLOLEDB" Then
            If bolResponse Then
                fncBooleanToDB = 1
            Else
                fncBooleanToDB = 0
            End If
        Else
            If bolResponse Then
                fncBooleanToDB = "T"
            Else
                fncBooleanToDB = "F"
            End If
        End If
    End Function

    ''' <summary>
    ''' Keeps every word of the name except empty words and whole titles, in order; "DR Ann Lee"
    ''' gives " Ann Lee".
    ''' </summary>
    Private Function fncKNOWNAS(ByVal strName As String) As String
        'Purpose : To extract the KNOWNAS from the name.  The Agresso approach is:
        '			if any hon/tit then these are retained
        '					Take from the start of the record in a loop
        '					whilst one or more of the optional titles
        '					occurs, in addition take the next lot of
        '					text.  So records like "IBM Corporation"
        '		Strip  any non pem/goods titles
        Dim strArray As Array, strWord As String = "", strHonTit As String = "DR,MISS,MR,MRS,MS,PROF,SIR", strKA As String = ""

        strArray = Split(strName, " ")
        Dim i As Int16 = 0
        For i = 0 To UBound(strArray)
            strWord = Trim$(strArray(i) & "")
            ' Only a word that is a whole title in the list is dropped, so an initial such as "M"
            ' or "S" is kept, as are names like "Ro"; empty words from double spaces are dropped
            ' too. The result starts with a space, which subSynchField trims.
            If strWord <> "" And InStr("," & strHonTit & ",", "," & UCase(strWord) & ",", CompareMethod.Text) < 1 Then strKA = strKA & " " & strWord
        Next

        Return strKA
    End Function

    ''' <summary>
    ''' Returns the first word only when it is one of the listed titles, compared without regard to
    ''' case and kept in its original case; "Dr Ann Lee" gives "Dr", and "Ann Lee" gives an empty
    ''' string.
    ''' </summary>
    Private Function fncTITLE(ByVal strName As String) As String
        Dim strArray As Array, strWord As String, strHonTit As String = "DR,MISS,MR,MRS,MS,PROF,SIR", strT As String = ""

        'Purpose is to find title from the name


        strArray = Split(strName, " ")
        If UBound(strArray) > -1 Then
            strWord = Trim$(strArray(0) & "")
            If InStr("," & strHonTit & ",", "," & UCase(strWord) & ",", CompareMethod.Text) > 0 Then
                strT = strWord
            End If
        End If

        fncTITLE = strT
    End Function

    ''' <summary>
    ''' Takes all words but the last, dropping titles and empty words with the same whole-title
    ''' test. A one-word name such as "LEE" loops zero times and returns an empty string.
    ''' </summary>
    Private Function fncFORENAME(ByVal strName As String) As String
        Dim strArray As Array, strWord As String = "", strHonTit As String = "DR,MISS,MR,MRS,MS,PROF,SIR", strF As String = ""

        strArray = Split(strName, " ")
        Dim i As Int16 = 0
        For i = 0 To UBound(strArray) - 1
            strWord = Trim$(strArray(i) & "")
            If strWord <> "" And InStr("," & strHonTit & ",", "," & UCase(strWord) & ",", CompareMethod.Text) < 1 Then strF = strF & " " & strWord
        Next

        Return strF
    End Function

    ''' <summary>
    ''' First letters of every word but the last that is not a title; empty words add nothing
    ''' because Mid$ of an empty string is empty. "MR JOHN ALAN SMITH" gives "JA".
    ''' </summary>
    Private Function fncINITIALS(ByVal strName As String) As String
        Dim strArray As Array, strWord As String = "", strHonTit As String = "DR,MISS,MR,MRS,MS,PROF,SIR", strInitials As String = ""

        strArray = Split(strName, " ")
        Dim i As Int16 = 0
        For i = 0 To UBound(strArray) - 1
            strWord = Trim$(strArray(i) & "")
            If InStr("," & strHonTit & ",", "," & UCase(strWord) & ",", CompareMethod.Text) < 1 Then strInitials = strInitials & Mid$(strWord, 1, 1)
        Next

        Return strInitials
    End Function

    ''' <summary>
    ''' The last word is the surname unless it is itself a title, in which case an empty string is
    ''' returned and SURNAME is left unchanged.
    ''' </summary>
    Private Function fncSURNAME(ByVal strName As String) As String
        Dim strWord As String = "", strHonTit As String = "DR,MISS,MR,MRS,MS,PROF,SIR", strS As String = ""

        Dim strArray As Array = Split(strName, " ")
        Dim i As Int16 = UBound(strArray)
        strWord = Trim$(strArray(i) & "")
        If InStr("," & strHonTit & ",", "," & UCase(strWord) & ",", CompareMethod.Text) < 1 Then strS = strWord

        Return strS
    End Function

    ''' <summary>
    ''' Empty values are skipped so a blank source never overwrites stored data. Errors such as an
    ''' unknown field name are swallowed, leaving that field unchanged while the sync goes on.
    ''' </summary>
    Private Sub subSynchField(ByRef rsPNLEMPMST As ADODB.Recordset, ByVal strFieldName As String, ByVal strValue As String, ByVal strDataType As String)
        'Purpose : To update a pnlempmst field but first check that the
        '			new value is not empty

        Try

            If strValue <> String.Empty Then
                If strDataType = "D" Then
                    ' Dates are cut to their first 10 characters, so "01/02/2020 00:00:00" is
                    ' stored as "01/02/2020".
                    strValue = Mid$(strValue, 1, 10)
                End If

                gsubSetValue(rsPNLEMPMST.Fields(strFieldName), Trim$(strValue), strDataType)

            End If

        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' Finds or adds the PNLEMPMSTX row for this employee and variation, and in both cases sets
    ''' SUBMIT_SIR_RETURN to "Y".
    ''' </summary>
    Private Sub subCreatePNLEMPMSTXRecord(ByVal strEMP_ID As String)
        'Create PNLEMPMSTX record, so we can write SIR extra fields, correct data entry mistakes
        Dim strSQL As String = "SELECT * FROM PNLEMPMSTX WHERE VARIATION_ID = '" & VARIATION_ID() & "' AND EMP_ID = '" & strEMP_ID & "'"
        Dim rsPNLEMPMSTX As ADODB.Recordset
        rsPNLEMPMSTX = New ADODB.Recordset
        rsPNLEMPMSTX.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsPNLEMPMSTX = rsDataMnt(strSQL, "")
        ' An existing row is edited in place instead of being added again, so a second call for
        ' the same EMP_ID does not make a duplicate.
        If rsPNLEMPMSTX.EOF Then
            rsPNLEMPMSTX.AddNew()
        End If
        rsPNLEMPMSTX.Fields("EMP_ID").Value = strEMP_ID
        rsPNLEMPMSTX.Fields("VARIATION_ID").Value = VARIATION_ID()
        rsPNLEMPMSTX.Fields("SUBMIT_SIR_RETURN").Value = "Y"
        rsPNLEMPMSTX.Update()

        gsubCloseRecordSet(rsPNLEMPMSTX)

    End Sub

#End Region

End Module
