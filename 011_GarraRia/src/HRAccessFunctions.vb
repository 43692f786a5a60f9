Option Strict Off
Option Explicit On

Imports ADODB

''' <summary>
''' Access rules kept in ADMFDAC (ACCESS_ID = group, user or EVERYONE; ELEMENT_ID, MODULE_ID,
''' ITEM_ID; ACCESS_YN). Which levels count is set per user in ADMUSER (U, G, E, or blank for
''' all three); a level with no row allows, a "N" row at any counted level denies.
''' </summary>
Public Module HRAccessFunctions

    ''' <summary>The user's access level setting: MENU_ACCESS for modules/forms, DATA_ACCESS otherwise.</summary>
    Public Function ACCESS_SOURCE(ByVal strUserId As String, ByVal enmType As HRGlobalFunctions.AccessType) As String
        Dim strColumn As String = If(enmType = HRGlobalFunctions.AccessType.ModuleAccess, "MENU_ACCESS", "DATA_ACCESS")
        If Trim(strUserId) = String.Empty Then strUserId = USER_ID()
        Return UCase(Left(Trim(gfncGetDataItemFromSQL("select " & strColumn & " from ADMUSER where USER_ID = '" & Replace(UCase(Trim(strUserId)), "'", "''") & "'")), 1))
    End Function

    Private Function fncAccessAllowed(ByVal strSource As String, ByVal strUserId As String, ByVal strElement As String, ByVal strModule As String, ByVal strItem As String) As Boolean
        If Trim(strUserId) = String.Empty Then strUserId = USER_ID()
        strUserId = UCase(Trim(strUserId))
        Dim lstIds As New List(Of String)
        If strSource = String.Empty OrElse strSource = "G" Then lstIds.Add(WORKGROUP_ID(strUserId))
        If strSource = String.Empty OrElse strSource = "U" Then lstIds.Add(strUserId)
        If strSource = String.Empty OrElse strSource = "E" Then lstIds.Add("EVERYONE")
        For Each strId As String In lstIds
            If strId = String.Empty Then Continue For
            Dim rsData As Recordset = Nothing
            Try
                rsData = gfncExecute("select ACCESS_YN from ADMFDAC where ACCESS_ID = ? and ELEMENT_ID = ? and MODULE_ID = ? and ITEM_ID = ?", "", strId, strElement, strModule, strItem)
                If Not rsData.EOF AndAlso Not gfncBoolean(gfncGetValue(rsData.Fields(0))) Then Return False
            Catch ex As Exception
                gsubDebug("fncAccessAllowed: " & ex.Message)
            Finally
                gsubCloseRecordSet(rsData)
            End Try
        Next
        Return True
    End Function

    ''' <summary>
    ''' True when the user may open the form or control strItem (element "M" menu/BBL item,
    ''' "C" control) of the module.
    ''' </summary>
    Public Function gfncAccessToForm(ByVal strItem As String, ByVal strElement As String, ByVal strModule As String, Optional ByVal strLevel As String = "", Optional ByVal strUserId As String = "") As Boolean
        Return fncAccessAllowed(ACCESS_SOURCE(strUserId, HRGlobalFunctions.AccessType.ModuleAccess), strUserId, UCase(Trim(strElement)), UCase(Trim(strModule)), Trim(strItem))
    End Function

    ''' <summary>True when the user may see the field "TABLE.FIELD" (element "F", module = the table's prefix).</summary>
    Public Function gfncAccessToField(ByVal strItem As String, Optional ByVal strUserId As String = "") As Boolean
        strItem = UCase(Trim(strItem))
        Return fncAccessAllowed(ACCESS_SOURCE(strUserId, HRGlobalFunctions.AccessType.SystemAndDefault), strUserId, "F", Left(strItem, 3), strItem)
    End Function

    ''' <summary>True when the employee is on file in the current company.</summary>
    Public Function gfncAccessToEmployee(ByVal strEmpId As String, Optional ByVal strUserId As String = "") As Boolean
        strEmpId = Trim(strEmpId)
        If strEmpId = String.Empty Then Return False
        Return strDataExists("select EMP_ID from PNLEMPMST where VARIATION_ID = '" & Replace(VARIATION_ID(), "'", "''") & "' and EMP_ID = '" & Replace(strEmpId, "'", "''") & "'") = "Y"
    End Function

    ''' <summary>True unless an ADMFDAC entity row (ELEMENT_ID "E", ITEM_ID the table) denies the user.</summary>
    Public Function gfncAccessRestrictions(ByVal strUserId As String, ByVal strEntity As String) As Boolean
        strEntity = UCase(Trim(strEntity))
        Return fncAccessAllowed(ACCESS_SOURCE(strUserId, HRGlobalFunctions.AccessType.SystemAndDefault), strUserId, "E", Left(strEntity, 3), strEntity)
    End Function

    ''' <summary>
    ''' Adds the user's record selection for the entity to a where clause. The database holds no
    ''' record selections, so the clause is left as it is.
    ''' </summary>
    Public Sub gsubAddSelection(ByVal strEntity As String, ByVal strUserId As String, ByRef strWhere As String)
    End Sub

    ''' <summary>The caption the environment holds for a form (see FORM_CAPTION).</summary>
    Public Function gfncFormCaption(ByVal strForm As String) As String
        Return FORM_CAPTION(String.Empty, String.Empty, strForm)
    End Function

End Module
