Option Explicit On
Option Strict Off

Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinExplorerBar
Imports GarraRia.HRDataFunctions
Imports GarraRia.Modules
Imports System.Deployment.Application
Imports GarraRia
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography.X509Certificates

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' This class holds the access of the logged on users to
    ''' the forms (via the ribbon)
    ''' </summary>
    Partial Private Class FormAccess

#Region " Functions "
        ''' <summary>
        ''' Retrieves all the Grid Access records once for the group,user
        ''' and everyone level
        ''' </summary>
        Public Sub Populate()
            If Not Populated Then
                Dim sSQL As String = ""
                Dim strUserId As String = UCase(RTrim(HRGlobalVariables.USER_ID))
                Dim sId As String
                Dim sLevel As String = String.Empty
                'what is the access level, if it isnt ours to refine, dont bother
                sLevel = GetAccessLevel(strUserId, HRGlobalFunctions.AccessType.ModuleAccess)

                ' When no level is configured, all three levels are loaded and each one can deny
                ' access.
                If sLevel = String.Empty Then
                    'we are allowed to rectrict the form
                    'first look at the group level
                    sId = HRGlobalFunctions.WORKGROUP_ID(strUserId)
                    ' With no workgroup, dtWorkGroup stays Nothing. CheckAccess makes the same
                    ' test and skips it, so the table is never read.
                    If sId.Length > 0 Then
                        sSQL = "Select * FROM ADMFDAC WHERE ACCESS_ID = '" & Replace(sId, "'", "''") & "' AND ELEMENT_ID = 'M' AND MODULE_ID = 'BBL'"
                        dtWorkGroup = DBOperations.Select(New OleDbCommand(sSQL))
                    End If
                    'next the user level, and in either case, cache the data as a collection
                    'of datarows for this level
                    sId = strUserId
                    sSQL = "SELECT * FROM ADMFDAC WHERE ACCESS_ID = '" & Replace(sId, "'", "''") & "' AND ELEMENT_ID = 'M'AND MODULE_ID = 'BBL'"
                    dtUser = DBOperations.Select(New OleDbCommand(sSQL))
                    'lastly the everyone level
                    sId = "EVERYONE"
                    ' This is a fixed literal containing no quote, so it needs no escaping.
                    sSQL = "SELECT * FROM ADMFDAC WHERE ACCESS_ID = '" & sId & "' AND ELEMENT_ID = 'M'AND MODULE_ID = 'BBL'"
                    dtEveryone = DBOperations.Select(New OleDbCommand(sSQL))
                Else
                    ' Only the first letter decides the level, so "GROUP" acts as "G". Any other
                    ' letter loads no table, and CheckAccess then allows every form.
                    Dim ch As String = Microsoft.VisualBasic.Left(sLevel, 1)
                    Select Case ch
                        Case "G" 'group only
                            sId = HRGlobalFunctions.WORKGROUP_ID(strUserId)
                            sSQL = "SELECT * FROM ADMFDAC WHERE ACCESS_ID = '" & Replace(sId, "'", "''") & "' AND ELEMENT_ID = 'M'AND MODULE_ID = 'BBL'"
                            dtWorkGroup = DBOperations.Select(New OleDbCommand(sSQL))
                        Case "U" 'user only
                            'next the user level, and in either case, cache the data as a collection
                            'of datarows for this level
                            sId = strUserId
                            sSQL = "SELECT * FROM ADMFDAC WHERE ACCESS_ID = '" & Replace(sId, "'", "''") & "' AND ELEMENT_ID = 'M'AND MODULE_ID = 'BBL'"
                            dtUser = DBOperations.Select(New OleDbCommand(sSQL))
                        Case "E" 'EveryOne only
                            'lastly the everyone level
                            sId = "EVERYONE"
                            sSQL = "SELECT * FROM ADMFDAC WHERE ACCESS_ID = '" & sId & "' AND ELEMENT_ID = 'M'AND MODULE_ID = 'BBL'"
                            dtEveryone = DBOperations.Select(New OleDbCommand(sSQL))
                    End Select
                End If
                Populated = True
            End If
        End Sub

        ''' <summary>
        ''' Test a form to see if the current user has access to it
        ''' </summary>
        ''' <returns>True if access</returns>
        Public Function HasAccessToForm(ByVal key As String) As Boolean
            ' The first answer for each key is cached, so later access changes do not affect forms
            ' that have already been checked.
            If Not FormAccessList.ContainsKey(key) Then
                FormAccessList.Add(key, CheckAccess(key))
            End If
            Return FormAccessList(key)
        End Function


        ''' <summary>
        ''' A deny at any level wins. A level with no row for the key places no restriction, and the
        ''' default is to allow.
        ''' </summary>
        Private Function CheckAccess(ByVal key As String) As Boolean
            Dim strUserId As String = UCase(RTrim(HRGlobalVariables.USER_ID))
            Dim strUserName As String = String.Empty
            Dim sId As String
            Dim sWhere As String = ""
            Dim sLevel As String = String.Empty
            Dim rows() As DataRow

            'what is the access level, if not specified, them look for each item in turn
            ' - as it is tempting to accidently leave users with no rights and no
            ' techniqe for indicating "everyone"

            sLevel = GetAccessLevel(strUserId, HRGlobalFunctions.AccessType.ModuleAccess)

            If sLevel = String.Empty Then

                sId = HRGlobalFunctions.WORKGROUP_ID(strUserId)

                If sId.Length > 0 Then
                    'check workgroup level permission
                    sWhere = "ITEM_ID = '" & key & "'"
                    rows = dtWorkGroup.Select(sWhere)
                    ' Only the first matching row is read. Any further rows for the same ITEM_ID
                    ' are ignored.
                    If rows.Length > 0 Then
                        ' A row whose ACCESS_YN does not read as true denies access, whatever the
                        ' other levels say.
                        If Not gfncBoolean(rows(0)("ACCESS_YN").ToString) Then
                            Return False
                        End If
                    End If
                End If

                'check user level permission
                sWhere = "ITEM_ID = '" & key & "'"
                rows = dtUser.Select(sWhere)
                If rows.Length > 0 Then
                    If Not gfncBoolean(rows(0)("ACCESS_YN").ToString) Then
                        Return False
                    End If
                End If

                'check everyone level permission
                sWhere = "ITEM_ID = '" & key & "'"
                rows = dtEveryone.Select(sWhere)
                If rows.Length > 0 Then
                    If Not gfncBoolean(rows(0)("ACCESS_YN").ToString) Then
                        Return False
                    End If
                End If
            Else
                Dim ch As String = Microsoft.VisualBasic.Left(sLevel, 1)
                ' This mirrors the branch taken in Populate. It relies on GetAccessLevel returning
                ' the same cached value, so the table read here is the one that was loaded.
                Select Case ch
                    Case "G"
                        sId = HRGlobalFunctions.WORKGROUP_ID(strUserId)
                        ' In group-only mode, a user without a workgroup has no restriction and
                        ' falls through to True.
                        If sId.Length > 0 Then
                            sWhere = "ITEM_ID = '" & key & "'"
                            rows = dtWorkGroup.Select(sWhere)
                            If rows.Length > 0 Then
                                If Not gfncBoolean(rows(0)("ACCESS_YN").ToString) Then
                                    Return False
                                End If
                            End If
                        End If
                    Case "U"
                        'check user level permission
                        sWhere = "ITEM_ID = '" & key & "'"
                        rows = dtUser.Select(sWhere)
                        If rows.Length > 0 Then
                            If Not gfncBoolean(rows(0)("ACCESS_YN").ToString) Then
                                Return False
                            End If
                        End If
                    Case "E"
                        'check everyone level permission
                        sWhere = "ITEM_ID = '" & key & "'"
                        rows = dtEveryone.Select(sWhere)
                        If rows.Length > 0 Then
                            If Not gfncBoolean(rows(0)("ACCESS_YN").ToString) Then
                                Return False
                            End If
                        End If
                End Select
            End If

            ' This is reached when no level denied, including an unrecognised level letter.
            Return True
        End Function


        ''' <summary>
        ''' Compute from where the access information came and cache it for
        ''' quick access.. this data will change only when an administration change
        ''' happens, or the logged on user exits.. typically many calls to check the rights
        ''' for every form, ribbon menu item, and grid inside every form.. thus caching will
        ''' improve app overall performance.
        ''' </summary>
        ''' <param name="levelType">Which sort of element, form, grid, ribbon menu, toolbar button.</param>
        Private Function GetAccessLevel(ByVal userId As String, ByVal levelType As HRGlobalFunctions.AccessType) As String
            Dim res As String
            ' The key is built from the type and enum names, for example
            ' "AccessType.ModuleAccess". The userId is not part of it, so the first value cached
            ' is reused for any user for as long as the cache holds it.
            Dim strKey As String = levelType.GetType().Name & "." & levelType.ToString()
            Dim value As String
            Dim item As GarraRia.Cache.CacheItem = GarraRia.Cache.Get(strKey)
            If item Is Nothing Then
                ' The value is looked up only on a cache miss. An empty result is cached as well,
                ' so it is not looked up again.
                value = GarraRia.HRAccessFunctions.ACCESS_SOURCE(userId, levelType)
                GarraRia.Cache.Add(strKey, value)
                res = value
            Else
                res = item.Value
            End If
            Return res
        End Function

#End Region

    End Class

    Public Delegate Sub GridRowSelectedEventHandler(ByVal entity As String, ByVal id As String, ByVal editable As Boolean)

    Private Structure HRRecordFunction
        Dim item As String
        Dim available As Boolean
    End Structure

    Private Structure GridSettings
        Dim grid As Infragistics.Win.UltraWinGrid.UltraGrid
        Dim layout As System.IO.MemoryStream
        Dim keyField As String
        Dim keyFieldValue As String
        Dim activeRowIndex As Integer
        Dim activeRow As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim expanded As Boolean
    End Structure

End Class
