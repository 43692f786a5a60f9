Option Strict Off
Option Explicit On

Imports ADODB

''' <summary>
''' Parameters live in ADMCNTRL (CONTROL_TYPE 'P'), one row per company (VARIATION_ID, or 'JSE'
''' for the system-wide JSE module), language/template/user (LANGUAGE_ID, "UK" when none is
''' given), module and PARAM_ID.
''' </summary>
Partial Public Module HRDataFunctions

    Private Const PARAM_SQL As String = " from ADMCNTRL where CONTROL_TYPE = 'P' and VARIATION_ID = ? and LANGUAGE_ID = ? and MODULE_ID = ? and PARAM_ID = ?"

    Private Function fncParamKeys(ByVal strLanguage As String, ByVal strModule As String, ByVal strParamId As String) As Object()
        strLanguage = UCase(Trim(strLanguage))
        strModule = UCase(Trim(strModule))
        If strLanguage = String.Empty Then strLanguage = "UK"
        Return New Object() {If(strModule = "JSE", "JSE", VARIATION_ID()), strLanguage, strModule, UCase(Trim(strParamId))}
    End Function

    ''' <summary>A parameter's value, right-trimmed; strDefault when the row is missing.</summary>
    Public Function gGetParameter(ByVal strLanguage As String, ByVal strModule As String, ByVal strParamId As String, Optional ByRef strDefault As String = "", Optional ByVal strConnection As String = "") As String
        Dim rsData As Recordset = Nothing
        Try
            rsData = gfncExecute("select PARAM_VALUE" & PARAM_SQL, strConnection, fncParamKeys(strLanguage, strModule, strParamId))
            If rsData.EOF Then Return String.Empty & strDefault
            Return RTrim(gfncGetValue(rsData.Fields(0)).ToString)
        Catch ex As Exception
            gsubDebug("gGetParameter: " & ex.Message)
            Return String.Empty & strDefault
        Finally
            gsubCloseRecordSet(rsData)
        End Try
    End Function

    ''' <summary>Writes a parameter, adding its row when missing.</summary>
    Public Function gSetParameter(ByVal strLanguage As String, ByVal strModule As String, ByVal strParamId As String, ByVal strValue As String, Optional ByVal strConnection As String = "") As Boolean
        Dim arrKeys() As Object = fncParamKeys(strLanguage, strModule, strParamId)
        Dim rsData As Recordset = Nothing
        Try
            rsData = gfncExecute("select PARAM_ID" & PARAM_SQL, strConnection, arrKeys)
            Dim bolExists As Boolean = Not rsData.EOF
            gsubCloseRecordSet(rsData)
            If bolExists Then
                gfncExecute("update ADMCNTRL set PARAM_VALUE = ? where CONTROL_TYPE = 'P' and VARIATION_ID = ? and LANGUAGE_ID = ? and MODULE_ID = ? and PARAM_ID = ?", strConnection, String.Empty & strValue, arrKeys(0), arrKeys(1), arrKeys(2), arrKeys(3))
            Else
                gfncExecute("insert into ADMCNTRL (CONTROL_TYPE, VARIATION_ID, LANGUAGE_ID, MODULE_ID, PARAM_ID, PARAM_LABEL, LOCAL_VALUE, PARAM_DEFAULT, PARAM_VALUE, PARAM_TYPE) values ('P', ?, ?, ?, ?, ?, 0, '', ?, ?)", strConnection, arrKeys(0), arrKeys(1), arrKeys(2), arrKeys(3), arrKeys(3), String.Empty & strValue, gfncParameterType(strModule, strParamId))
            End If
            Return True
        Catch ex As Exception
            gsubDebug("gSetParameter: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Several parameters of one module; every key is in the answer, "" when missing.</summary>
    Public Function gGetParameters(ByVal strLanguage As String, Optional ByVal strModule As String = "VAR", Optional ByVal arrParamIds() As String = Nothing, Optional ByVal strConnection As String = "") As Dictionary(Of String, String)
        Dim dicParameters As New Dictionary(Of String, String)
        If arrParamIds Is Nothing Then Return dicParameters
        For Each strParamId As String In arrParamIds
            dicParameters(strParamId) = gGetParameter(strLanguage, strModule, strParamId, "", strConnection)
        Next
        Return dicParameters
    End Function

    Public Sub gSetParameters(ByVal strLanguage As String, ByVal strModule As String, ByVal dicParameters As IDictionary, Optional ByVal strConnection As String = "")
        For Each objEntry As DictionaryEntry In dicParameters
            gSetParameter(strLanguage, strModule, CStr(objEntry.Key), String.Empty & objEntry.Value, strConnection)
        Next
    End Sub

    ''' <summary>
    ''' A parameter too long for PARAM_VALUE: the row holds the ADMNOTE SEQ_ID and the note holds
    ''' the text. A stored value that is no note id is returned as it is.
    ''' </summary>
    Public Function gGetParameterViaNoteId(ByVal strLanguage As String, Optional ByVal strModule As String = "VAR", Optional ByVal strParamId As String = "", Optional ByRef strNoteId As String = "") As String
        strNoteId = gGetParameter(strLanguage, strModule, strParamId)
        If Not IsNumeric(strNoteId) Then Return strNoteId
        Dim rsData As Recordset = Nothing
        Try
            rsData = gfncExecute("select NOTE_TEXT from ADMNOTE where SEQ_ID = ?", "", strNoteId)
            If rsData.EOF Then Return String.Empty
            Return RTrim(gfncGetValue(rsData.Fields(0)).ToString)
        Finally
            gsubCloseRecordSet(rsData)
        End Try
    End Function

    Public Function gSetParameterViaNoteId(ByVal strLanguage As String, Optional ByVal strModule As String = "VAR", Optional ByVal strParamId As String = "", Optional ByVal strValue As String = "") As Boolean
        Dim strNoteId As String = gGetParameter(strLanguage, strModule, strParamId)
        Try
            If IsNumeric(strNoteId) AndAlso strDataExists("select SEQ_ID from ADMNOTE where SEQ_ID = '" & Replace(strNoteId, "'", "''") & "'") = "Y" Then
                gfncExecute("update ADMNOTE set NOTE_TEXT = ? where SEQ_ID = ?", "", String.Empty & strValue, strNoteId)
                Return True
            End If
            strNoteId = strNextSeq("ADM", "NOTE_ID")
            gfncExecute("insert into ADMNOTE (SEQ_ID, NOTE_TEXT) values (?, ?)", "", strNoteId, String.Empty & strValue)
            Return gSetParameter(strLanguage, strModule, strParamId, strNoteId)
        Catch ex As Exception
            gsubDebug("gSetParameterViaNoteId: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The next number of an ADM/PAY/PNL counter parameter ("I" type), stored back at once.
    ''' </summary>
    Public Function strNextSeq(ByVal strModule As String, ByVal strParamId As String) As String
        Dim lngNext As Long = Val(gGetParameter("UK", strModule, strParamId)) + 1
        gSetParameter("UK", strModule, strParamId, CStr(lngNext))
        Return CStr(lngNext)
    End Function

    ''' <summary>
    ''' A new record number from the ADM counter (EVENT by default) in its ten-digit form ("0000000008");
    ''' with a table, numbers that it already holds as SEQ_ID are passed over.
    ''' </summary>
    Public Function SEQ_ID(Optional ByVal strEntity As String = "", Optional ByVal strParamId As String = "EVENT") As String
        Dim strSeqId As String
        Do
            strSeqId = Format(CLng(strNextSeq("ADM", strParamId)), "0000000000")
        Loop While Trim(strEntity) <> String.Empty AndAlso strDataExists("select SEQ_ID from " & strEntity & " where SEQ_ID = '" & strSeqId & "'") = "Y"
        Return strSeqId
    End Function

End Module
