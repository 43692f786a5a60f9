Option Strict Off
Option Explicit On

Imports ADODB

''' <summary>
''' Helpers of the update objects (IUpdateObject.Transaction): the environment they run in and
''' the record they maintain.
''' </summary>
Public Module HRClassFunctions

    ''' <summary>
    ''' Makes sure a database environment is in place. Without one, it is built from the
    ''' arguments CONFIG_PATH (the configuration file), USER_ID and VARIATION_ID; a failure is
    ''' reported through an ERROR argument and False.
    ''' </summary>
    Public Function gfncConnection(ByRef strData As String) As Boolean
        If gfncOpenObject() Then Return True
        Dim appConfig As New Dictionary(Of String, String)
        ReadAppConfig(gfncGetArgument(strData, "CONFIG_PATH"), appConfig)
        If Not VerifyAppConfig(appConfig) Then
            gsubAddArgument(strData, "ERROR", "No valid configuration file found.")
            Return False
        End If
        Dim fncValue = Function(strKey As String) If(appConfig.ContainsKey(strKey), appConfig(strKey), String.Empty)
        Dim strConnection As String = fncValue("FullString")
        If strConnection = String.Empty Then
            strConnection = BuildConnectionString(fncValue("DBType"), fncValue("Server"), fncValue("Database"), fncValue("User"), fncValue("Password"), fncValue("Provider"))
        End If
        If Not IsValidConnection(strConnection) OrElse Not SetEnvironment(strConnection, UCase(Trim(gfncGetArgument(strData, "USER_ID"))), fncValue("DBType")) Then
            gsubAddArgument(strData, "ERROR", "Cannot connect to the database server.")
            Return False
        End If
        mobjEnvironment.CompanyCode = UCase(Trim(gfncGetArgument(strData, "VARIATION_ID")))
        mobjEnvironment.HREnvironment.CompanyCode = mobjEnvironment.CompanyCode
        Return True
    End Function

    ''' <summary>True when the environment handed to the object holds a database connection.</summary>
    Public Function gfncOpenObject() As Boolean
        If mobjEnvironment Is Nothing Then Return False
        Try
            Return gfncConnectionString() <> String.Empty AndAlso gfncOpenConnection() IsNot Nothing
        Catch ex As Exception
            gsubDebug("gfncOpenObject: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Trims and upper-cases the keys of a request; an insert without SEQ_ID gets a new one.</summary>
    Public Sub gsubPrepVariables(ByRef strVariationId As String, ByRef strEmpId As String, ByRef strSeqId As String, ByRef strMode As String, ByRef strErrors As String)
        strVariationId = UCase(Trim(strVariationId))
        If strVariationId = String.Empty Then strVariationId = VARIATION_ID()
        strEmpId = gfncFormatEMP_ID(strEmpId)
        strSeqId = UCase(Trim(strSeqId))
        strMode = UCase(Trim(strMode))
        strErrors = UCase(Trim(strErrors))
        If strMode = "I" AndAlso strSeqId = String.Empty Then strSeqId = SEQ_ID()
    End Sub

    ''' <summary>
    ''' Opens the code record (VARIATION_ID, CODE_ID) of a definition table for the mode: "I"
    ''' adds a new record and needs the code unused; "A", "D" and "E" (read) need it to exist.
    ''' </summary>
    Public Function gfncPrepDefinitionEntity(ByVal strEntity As String, ByVal strVariationId As String, ByVal strCodeId As String, ByVal strMode As String, ByRef rsData As Recordset) As Boolean
        Return fncPrepEntity("select * from " & strEntity & " where VARIATION_ID = '" & Replace(Trim(strVariationId), "'", "''") & "' and CODE_ID = '" & Replace(Trim(strCodeId), "'", "''") & "'", strMode, rsData, "")
    End Function

    ''' <summary>As gfncPrepDefinitionEntity, for an employee record (VARIATION_ID, EMP_ID, SEQ_ID); a new record gets those keys.</summary>
    Public Function gfncPrepEmployeeEntity(ByVal strEntity As String, ByVal strVariationId As String, ByVal strEmpId As String, ByVal strSeqId As String, ByVal strMode As String, ByRef rsData As Recordset, Optional ByRef strError As String = "", Optional ByVal bolProcessPersData As Boolean = True) As Boolean
        Dim strSQL As String = "select * from " & strEntity & " where VARIATION_ID = '" & Replace(Trim(strVariationId), "'", "''") & "'"
        If Trim(strEmpId) <> String.Empty Then strSQL &= " and EMP_ID = '" & Replace(Trim(strEmpId), "'", "''") & "'"
        strSQL &= " and SEQ_ID = '" & Replace(Trim(strSeqId), "'", "''") & "'"
        If Not fncPrepEntity(strSQL, strMode, rsData, strError) Then Return False
        ' A new record starts with its keys.
        If UCase(Trim(strMode)) = "I" Then
            gsubSetValue(rsData.Fields("VARIATION_ID"), strVariationId, "")
            gsubSetValue(rsData.Fields("EMP_ID"), strEmpId, "")
            gsubSetValue(rsData.Fields("SEQ_ID"), strSeqId, "")
        End If
        Return True
    End Function

    Private Function fncPrepEntity(ByVal strSQL As String, ByVal strMode As String, ByRef rsData As Recordset, ByRef strError As String) As Boolean
        Try
            rsData = rsDataMnt(strSQL)
            Select Case UCase(Trim(strMode))
                Case "I"
                    If Not rsData.EOF Then strError = "002" : Return False
                    rsData.AddNew()
                Case "A", "D", "E"
                    If rsData.EOF Then strError = "001" : Return False
            End Select
            Return True
        Catch ex As Exception
            strError = ex.Message
            gsubDebug("fncPrepEntity: " & ex.Message & " | " & strSQL)
            Return False
        End Try
    End Function

    ''' <summary>Saves the prepared record, or deletes it in mode "D".</summary>
    Public Sub gsubUpdatePrimaryEntity(ByVal strEntity As String, ByVal strMode As String, ByRef rsData As Recordset)
        If UCase(Trim(strMode)) = "D" Then
            rsData.Delete(AffectEnum.adAffectCurrent)
        End If
        rsData.Update()
    End Sub

End Module
