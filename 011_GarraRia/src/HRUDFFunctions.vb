Imports ADODB

Public Module HRUDFFunctions

#Region "UDF Variables"

' --- NOTE --- NOTE -- NOTE
' IF ANY STRING LENGTHS ARE CHANGED IN THE RATING CONTROL BEING USED FOR UDF'S
' THEN THE UDF RANGE MUST BE CHECKED FOR USERS MAY NOT HAVE ANOUGH RANGE AVAIABLE
' DONE IN PR_INTERFACE - IntfRateControl.vb - SUB cmdAdd_Click - GO TO END BIT

    Function gfncGetUDFDataType(ByVal strCAT_SEQ_ID As String, ByVal strUD_SEQ_ID As String) As String
        ' ----------------------------------------------------------------------------
        ' PURPOSE : Returns Data Type for a particular UDF
        ' ----------------------------------------------------------------------------
        ' MODS    : 01-10-03 Tidy Up and Fix Bug
        '           24-04-2004 Added checks for Field being NULL!
        ' ----------------------------------------------------------------------------

        Dim strSQL As String
        gfncGetUDFDataType = ""

        strCAT_SEQ_ID = UCase(Trim(strCAT_SEQ_ID))
        strUD_SEQ_ID = UCase(Trim(strUD_SEQ_ID))

        If Not (strCAT_SEQ_ID = "" Or strUD_SEQ_ID = "") Then
            strSQL = "select TYPE_ID from ADMUDDEF where CAT_SEQ_ID = " & fncSqlNumber(strCAT_SEQ_ID) & " and UD_SEQ_ID = '" & fncSqlText(strUD_SEQ_ID) & "'"
            gfncGetUDFDataType = gfncGetDataItemFromSQL(strSQL, "", "")
            ' Upper-cased and trimmed, so callers compare the type against upper-case codes.
            gfncGetUDFDataType = UCase(Trim(gfncGetUDFDataType))
        End If

    End Function

    Function gfncGetUDFName(ByVal strCAT_SEQ_ID As String, ByVal strUD_SEQ_ID As String) As String
        ' --------------------------------------------------------------------------
        ' PURPOSE :     Returns UDF Name for a particular ID
        ' --------------------------------------------------------------------------
        ' INPUTS :      CATEGORY SEQ ID     - Key Field for UDF categories
        '               UDF SEQ ID          - ID of UDF to get Name for
        ' --------------------------------------------------------------------------
        ' RETURNS :     string              - UDF NAME
        ' --------------------------------------------------------------------------
        ' MODS    :     24-04-2004 Added checks for Field being NULL!
        ' --------------------------------------------------------------------------

        Dim strSQL As String

        gfncGetUDFName = ""

        If strUD_SEQ_ID = "" Then Exit Function
        If strCAT_SEQ_ID = "" Then Exit Function
        ' Unlike the other lookups, a non-numeric category is rejected here before any query runs.
        ' Inputs are neither trimmed nor upper-cased.
        If Not IsNumeric(strCAT_SEQ_ID) Then Exit Function

        strSQL = "select DESCRIPTION from ADMUDDEF where CAT_SEQ_ID = " & fncSqlNumber(strCAT_SEQ_ID) & " and UD_SEQ_ID = '" & fncSqlText(strUD_SEQ_ID) & "'"
        gfncGetUDFName = gfncGetDataItemFromSQL(strSQL, "", "")
        gfncGetUDFName = RTrim(gfncGetUDFName)

    End Function

    Function gfncGetUDFThirdParty(ByVal strCAT_SEQ_ID As String, ByVal strUD_SEQ_ID As String) As String
        ' ----------------------------------------------------------------------------
        ' PURPOSE : Returns Third Party setting for a particular UDF
        ' ----------------------------------------------------------------------------
        ' MODS    : 22-04-2004 Added Param check and Fixed Syntax Error
        ' ----------------------------------------------------------------------------

        Dim strSQL As String
        gfncGetUDFThirdParty = ""

        strCAT_SEQ_ID = UCase(Trim(strCAT_SEQ_ID))
        strUD_SEQ_ID = UCase(Trim(strUD_SEQ_ID))

        If Not (strCAT_SEQ_ID = "" Or strUD_SEQ_ID = "") Then
            strSQL = "select THIRD_PARTY from ADMUDDEF where CAT_SEQ_ID = " & fncSqlNumber(strCAT_SEQ_ID) & " and UD_SEQ_ID = '" & fncSqlText(strUD_SEQ_ID) & "'"
            gfncGetUDFThirdParty = gfncGetDataItemFromSQL(strSQL, "", "")
            ' Trimmed but left in its stored case.
            gfncGetUDFThirdParty = Trim(gfncGetUDFThirdParty)
        End If

    End Function

    ' -------------------------------------------------------------------------------------
    ' UDF DATA Functions
    Function gfncGetUDFData(ByVal strCAT_SEQ_ID As String, _
                            ByVal strUD_SEQ_ID As String, _
                   Optional ByVal strCODE_ID As String = "", _
                   Optional ByVal bolForDisplay As Boolean = False) As String
        ' ----------------------------------------------------------------------------
        ' PURPOSE : Returns UDF DATA / DISPLAY Field for a particular UDF
        ' ----------------------------------------------------------------------------
        ' >>>>>>>>> cgfncGetUDFData("RATING","AP_LEV",1) <<<<<<<<<<<<<<<
        '           --------------------------------------------------
        '           INPUTS :    strCAT_SEQ_ID   - Catagory Sequence ID i.e.. RATING
        '                       strUD_SEQ_ID    - UDF Seq ID within the Catagory Above
        '                       strCODE_ID      - Key Field (Emp , Position, Unit) 
        '                                         i.e APP_LEV_1 or EXC_CATEG_1
        '                       bolForDisplay   - 0 means use Data Field else Display
        ' ----------------------------------------------------------------------------
        ' MODS    : 01-10-03 Tidy up and tested
        '           01-11-07 Added strCODE_ID To ParameterBindings
        '           15.01.09 Ensure non zero length code id
        ' ----------------------------------------------------------------------------

        Dim strSQL As String
        Dim strFIELD As String

        gfncGetUDFData = ""

        strCAT_SEQ_ID = UCase(RTrim(strCAT_SEQ_ID))
        If strCAT_SEQ_ID = "" Then Exit Function

        strUD_SEQ_ID = UCase(RTrim(strUD_SEQ_ID))
        If strUD_SEQ_ID = "" Then Exit Function

        strCODE_ID = UCase(RTrim(strCODE_ID))
        If strCODE_ID = "" Then strCODE_ID = EMP_ID()

        ' False equals 0, so the default reads UD_DATA and True reads UD_DISPLAY.
        If bolForDisplay = 0 Then
            strFIELD = "UD_DATA"
        Else
            strFIELD = "UD_DISPLAY"
        End If

        strSQL = "select " & strFIELD & " from ADMUDDAT where UD_SEQ_ID = '" & fncSqlText(strUD_SEQ_ID) & "' and CAT_SEQ_ID = " & fncSqlNumber(strCAT_SEQ_ID) & " and CODE_ID = '" & fncSqlText(strCODE_ID) & "'"
        gfncGetUDFData = gfncGetDataItemFromSQL(strSQL, "", "")
        gfncGetUDFData = RTrim(gfncGetUDFData)

    End Function

    Sub gsubSetUDFData(ByVal strCAT_SEQ_ID As String, _
                            ByVal strUD_SEQ_ID As String, _
                            ByVal strCODE_ID As String, _
                            ByVal strData As String, _
                            ByVal strDisplay As String)
        ' --------------------------------------------------------------------------------------------------
        ' PURPOSE : Sets UDF DATA / DISPLAY Field for a particular UDF
        ' --------------------------------------------------------------------------------------------------
        ' MODS    : 15.01.09 Ensure non zero length code id
        ' --------------------------------------------------------------------------------------------------

        Dim strSQL As String
        Dim rsTemp As ADODB.Recordset
        Dim strMaxChars As String = ""

        strCAT_SEQ_ID = UCase(RTrim(strCAT_SEQ_ID))
        If (strCAT_SEQ_ID = "") Then Exit Sub

        strUD_SEQ_ID = UCase(RTrim(strUD_SEQ_ID))
        If (strUD_SEQ_ID = "") Then Exit Sub

        ' Keys are upper-cased and right-trimmed the same way gfncGetUDFData does, so values
        ' written here are found there. An empty code falls back to EMP_ID().
        strCODE_ID = UCase(RTrim(strCODE_ID))
        If (strCODE_ID = "") Then strCODE_ID = EMP_ID()

        strSQL = "SELECT END_RANGE FROM ADMUDDEF WHERE CAT_SEQ_ID = " & fncSqlNumber(strCAT_SEQ_ID) & " " & _
                 "AND UD_SEQ_ID = '" & fncSqlText(strUD_SEQ_ID) & "'"
        strMaxChars = gfncGetDataItemFromSQL(strSQL, "", "")

        If Not IsNumeric(strMaxChars) Then
            strMaxChars = "0"
        End If

        ' END_RANGE sets the stored length. With "12", "ABCDEFGHIJKLMNOP" is stored as
        ' "ABCDEFGHIJKL". A missing, non-numeric or zero range falls back to 30 characters. CInt
        ' rounds, so "12.6" allows 13.
        If CDbl(strMaxChars) > 0 Then
            strData = Left(RTrim(strData), CInt(CDbl(strMaxChars)))
            strDisplay = Left(RTrim(strDisplay), CInt(CDbl(strMaxChars)))
        Else
            strData = Left(RTrim(strData), 30)
            strDisplay = Left(RTrim(strDisplay), 30)
        End If

        ' This runs after trimming, so a blank display always takes the trimmed data and is never
        ' stored empty next to non-empty data.
        If strDisplay = "" Then
            strDisplay = strData
        End If

        strSQL = "select * from ADMUDDAT where UD_SEQ_ID = '" & fncSqlText(strUD_SEQ_ID) & "' and CAT_SEQ_ID = " & fncSqlNumber(strCAT_SEQ_ID) & " and CODE_ID = '" & fncSqlText(strCODE_ID) & "'"
        rsTemp = New ADODB.Recordset
        rsTemp = rsDataMnt(strSQL, "")

        ' One row per category, field and code: an existing row is overwritten and a new one gets
        ' its key columns first. A new row needs a numeric category, since CLng is applied to it.
        If rsTemp.RecordCount > 0 Then
            rsTemp.MoveFirst()
        Else
            rsTemp.AddNew()
            gsubSetValue(rsTemp.Fields("ud_seq_id"), strUD_SEQ_ID, "")
            gsubSetValue(rsTemp.Fields("CAT_SEQ_ID"), CLng(strCAT_SEQ_ID), "")
            gsubSetValue(rsTemp.Fields("CODE_ID"), strCODE_ID, "")
        End If

        gsubSetValue(rsTemp.Fields("ud_data"), strData, "")
        gsubSetValue(rsTemp.Fields("ud_display"), strDisplay, "")

        rsTemp.Update()

        gsubCloseRecordSet(rsTemp)

    End Sub

    Sub gsubTransferUDFData(ByVal strFromEntity As String, _
                            ByVal strFromKey As String, _
                            ByVal strToEntity As String, _
                            ByVal strToKey As String, _
                            ByVal strCAT_SEQ_ID As String)
        ' --------------------------------------------------------------------------------------------------
        ' PURPOSE :     Transfers User Defined Fields
        ' --------------------------------------------------------------------------------------------------
        ' INPUTS :      strFromEntity                                  - From Entity
        '               strFromKey                                     - From Emp
        '               strToEntity                                     - To Entity
        '               strToKey                                          - To emp
        '               strCAT_SEQ_ID                                  - Catagory SEQ ID
        ' --------------------------------------------------------------------------------------------------

        Dim rsAllCats As New ADODB.Recordset
        Dim rsUDFCatData As New ADODB.Recordset
        Dim rsUDFCat As New ADODB.Recordset
        Dim strSQL As String
        Dim strUD_SEQ_ID As String
        Dim strDATA As String
        Dim strDISPLAY As String
        Dim strToCAT_SEQ_ID As String
        Dim strBuffer As String

        strFromEntity = UCase(Trim(strFromEntity))
        strToEntity = UCase(Trim(strToEntity))
        If strFromEntity = "" Then Exit Sub
        If strToEntity = "" Then Exit Sub

        strFromKey = UCase(RTrim(strFromKey))
        strToKey = UCase(RTrim(strToKey))
        If strFromKey = "" Then Exit Sub
        If strToKey = "" Then Exit Sub

        strCAT_SEQ_ID = UCase(Trim(strCAT_SEQ_ID))
        ' The module is the first three characters of the entity, so "ABCDEF" searches module
        ' "ABC". A blank category id takes every category of the source entity.
        strSQL = "select * from ADMUDCAT where VARIATION_ID = '" & VARIATION_ID() & "' " & _
            "and MODULE_ID = '" & fncSqlText(Left(strFromEntity, 3)) & "' and ENTITY_ID = '" & fncSqlText(strFromEntity) & "'"
        If strCAT_SEQ_ID <> "" Then strSQL = strSQL & " and CAT_SEQ_ID = " & fncSqlNumber(strCAT_SEQ_ID)

        ' When the category query fails, the sub ends here without copying anything.
        If Not gfncEnquiryRecordSet(strSQL, rsAllCats, "") Then Exit Sub

        While Not rsAllCats.EOF
            strCAT_SEQ_ID = gfncGetValue(rsAllCats.Fields("CAT_SEQ_ID"), "")

            strSQL = "select * from ADMUDDAT where CAT_SEQ_ID = " & fncSqlNumber(strCAT_SEQ_ID) & " " & _
                     "and CODE_ID = '" & fncSqlText(strFromKey) & "'"
            If gfncEnquiryRecordSet(strSQL, rsUDFCatData, "") Then
                While Not rsUDFCatData.EOF
                    strDATA = gfncGetValue(rsUDFCatData.Fields("ud_data"), "")
                    strDISPLAY = gfncGetValue(rsUDFCatData.Fields("ud_display"), "")
                    strUD_SEQ_ID = gfncGetValue(rsUDFCatData.Fields("ud_seq_id"), "")

                    ' Only non-empty data is carried over, and a copy is made only when the target
                    ' category defines the same UD_SEQ_ID and the target key has no row yet.
                    ' Existing target values are never overwritten.
                    If strDATA <> "" Then
                        strSQL = "select * from ADMUDCAT where VARIATION_ID = '" & VARIATION_ID() & "' " & _
                            "and MODULE_ID = '" & fncSqlText(Left(strToEntity, 3)) & "' and ENTITY_ID = '" & fncSqlText(strToEntity) & "'"
                        ' Every target category of the destination entity is checked, so one
                        ' source field can be copied into several target categories.
                        If gfncEnquiryRecordSet(strSQL, rsUDFCat, "") Then
                            While Not rsUDFCat.EOF
                                strToCAT_SEQ_ID = gfncGetValue(rsUDFCat.Fields("CAT_SEQ_ID"), "")
                                strSQL = "select * from ADMUDDEF where CAT_SEQ_ID = " & fncSqlNumber(strToCAT_SEQ_ID) & " and UD_SEQ_ID = '" & fncSqlText(strUD_SEQ_ID) & "'"
                                strBuffer = strDataExists(strSQL, "")

                                ' Only the exact "Y" from the definition check and then "N" from
                                ' the data check lead to a write. Any other result skips that
                                ' category.
                                If strBuffer = "Y" Then
                                    strSQL = "select * from ADMUDDAT where CAT_SEQ_ID = " & fncSqlNumber(strToCAT_SEQ_ID) & " and UD_SEQ_ID = '" & fncSqlText(strUD_SEQ_ID) & "' and CODE_ID = '" & fncSqlText(strToKey) & "'"
                                    strBuffer = strDataExists(strSQL, "")

                                    If strBuffer = "N" Then
                                        gsubSetUDFData(strToCAT_SEQ_ID, strUD_SEQ_ID, strToKey, strDATA, strDISPLAY)
                                    End If
                                End If

                                rsUDFCat.MoveNext()
                            End While
                        End If

                        gsubCloseRecordSet(rsUDFCat)
                    End If

                    rsUDFCatData.MoveNext()
                End While
            End If

            gsubCloseRecordSet(rsUDFCatData)
            rsAllCats.MoveNext()
        End While

        gsubCloseRecordSet(rsAllCats)

    End Sub

    Sub gsubUDFKeys(ByRef strIn As String, ByRef strEntity As String, ByRef strCAT_SEQ_ID As String, ByRef strUD_SEQ_ID As String)
        ' -------------------------------------------------------------------------
        ' PURPOSE : Extract User Defined Field Keys from a Source
        '           May be Overkill. But reduces compiled code overall!
        ' -------------------------------------------------------------------------
        ' INPUTS :  Any string Ending in "UDF_12_COLUMN" where 12 is Catagory
        '           And Column is the Column/UDFSeqID
        ' -------------------------------------------------------------------------
        ' MODS :    07 01 03 - Added Comment like astaces but have checked and commented changes
        '           12 11 03 - Made Code look More like the rest of the pay roll conventions
        ' ---------------------------------------------------------------------------

        Dim iPosition As Integer

        strEntity = ""
        strCAT_SEQ_ID = ""
        strUD_SEQ_ID = ""
        ' The arguments are ByRef, so the caller's own strIn comes back trimmed and upper-cased,
        ' and the three outputs are cleared even when no "UDF_" is found.
        strIn = UCase(Trim(strIn))

        ' Look For UDF
        iPosition = InStr(1, strIn, "UDF_", vbTextCompare)
        If strIn = "" Or iPosition < 1 Then Exit Sub

        If iPosition > 2 Then
            ' With "EMP_UDF_12_COLUMN", "UDF_" is found at 5, so the entity is the first 3
            ' characters, "EMP"; the separator before "UDF_" is dropped. The guard leaves the
            ' entity empty when "UDF_" starts at position 1 or 2.
            strEntity = Left$(strIn, iPosition - 2)
        End If

        ' UDF Key Strictly prefixed by CAT_SEQ_ID
        iPosition = iPosition + 4
        strCAT_SEQ_ID = Mid$(strIn, iPosition)

        ' Only the first underscore splits, so "12_A_B" gives category "12" and field "A_B". With
        ' no underscore, the whole remainder becomes the category and the field stays empty.
        iPosition = InStr(1, strCAT_SEQ_ID, "_", vbTextCompare)

        If iPosition > 0 Then
            strUD_SEQ_ID = Mid$(strCAT_SEQ_ID, iPosition + 1)
            strCAT_SEQ_ID = Left$(strCAT_SEQ_ID, iPosition - 1)
        End If

        strEntity = UCase(Trim(strEntity))
        ' Without an entity prefix the entity comes from the category row for the current
        ' variation. A non-numeric category becomes NULL, which matches no row.
        If strEntity = "" Then
            Dim sql As String
            ' Get Entity ID for Cat Seq ID
            sql = "select ENTITY_ID from ADMUDCAT " & _
                  "where VARIATION_ID = '" & VARIATION_ID() & _
                     "' and CAT_SEQ_ID = " & fncSqlNumber(strCAT_SEQ_ID)
            strEntity = gfncGetDataItemFromSQL(sql, "", "")
            strEntity = UCase(Trim(strEntity))
        End If

    End Sub

    Private Function fncGetUDFCatId(ByRef strField As String) As String
        ' ---------------------------------------------------------------------------
        ' Gets the UDFCategoryId from the given string. All parts of the string
        ' that are used are returned in the strField parameter.
        ' ---------------------------------------------------------------------------
        ' Original    = "UDF_13_COL"
        ' Returns    = "13"
        ' Passed     = "COL"
        ' ---------------------------------------------------------------------------
        Dim listParts() As String
        If strField = String.Empty Then
            Return String.Empty
        End If
        listParts = strField.Split("_"c)
        ' Only exactly three parts are accepted. "UDF_13_COL_X" returns empty and leaves strField
        ' unchanged. The first part is not checked, so "ABC_13_COL" also returns "13".
        If listParts.Length = 3 Then
            strField = listParts(2)
            Return listParts(1)
        End If
        Return String.Empty
    End Function

    Public Function GetValueIfNotNull(Of T)(ByVal value As T, ByVal DefaultValue As T) As T
        '-----------------------------------------------------------------------
        ' Returns the value if it is not null. Otherwise it returns the Default Value.
        '-----------------------------------------------------------------------
        If value Is Nothing OrElse IsDBNull(value) Then
            Return DefaultValue
        End If
        Return value
    End Function

    Private Function fncSqlText(ByVal strValue As String) As String
        '-----------------------------------------------------------------------
        ' Doubles single quotes so the value can sit inside a SQL string literal
        '-----------------------------------------------------------------------
        If strValue Is Nothing Then Return ""
        ' Doubling each quote keeps the value inside its quoted literal. Nothing becomes an empty
        ' literal.
        Return Replace(strValue, "'", "''")
    End Function

    ''' <summary>
    ''' "NULL" makes a comparison like "CAT_SEQ_ID = NULL" match no row in SQL, so a non-numeric
    ''' category quietly reads nothing instead of breaking the statement.
    ''' </summary>
    Private Function fncSqlNumber(ByVal strValue As String) As String
        '-----------------------------------------------------------------------
        ' Returns the value for use as a SQL number, or NULL when not numeric
        '-----------------------------------------------------------------------
        If strValue Is Nothing OrElse Not IsNumeric(strValue) Then Return "NULL"
        Return Trim(strValue)
    End Function

#End Region

End Module
