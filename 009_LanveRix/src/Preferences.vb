' Gathers a user's preference groups into one object, and loads and saves up to ten dashboard KPI
' slots. The constructor builds each settings group from the user id. It then fetches parameters
' KPI1 through KPI10 in a single call and turns each non-empty pipe-delimited value into a
' DashboardItem. Callers change the groups and the DashboardItems dictionary through the read-only
' properties, then call Save. Save asks each group to save itself and writes all ten KPI slots
' back. GetColour is a shared helper that turns a stored colour string into a Color.
Imports GarraRia.HRDataFunctions

Public Class Preferences

    ''' <summary>
    ''' Sets the number of KPI slots. The constructor and Save both loop from 1 to this value, so
    ''' keys run from KPI1 to KPI10.
    ''' </summary>
    Private Const MAX_DASHBOARD_ITEMS As Integer = 10

    Private mUserId As String
    Private mDashboardItems As Dictionary(Of String, DashboardItem)
    Private mGrid As GridSettings
    Private mExplorerBar As ExplorerBarSettings
    Private mCustom As CustomSettings
    Private mModules As ModulesSettings
    Private mHRRecord As HRRecordSettings
    Private mQueries As QueriesSettings


    Public Sub New(userId As String)

        mUserId = userId
        mGrid = New GridSettings(mUserId)
        mExplorerBar = New ExplorerBarSettings(mUserId)
        mCustom = New CustomSettings(mUserId)
        mModules = New ModulesSettings(mUserId)
        mHRRecord = New HRRecordSettings(mUserId)
        mQueries = New QueriesSettings(mUserId)

        mDashboardItems = New Dictionary(Of String, DashboardItem)

        Dim key As String = String.Empty
        Dim dashboard() As String
        ' The upper bound is MAX_DASHBOARD_ITEMS - 1, which gives exactly that many elements,
        ' filled at index n - 1.
        Dim keys(MAX_DASHBOARD_ITEMS - 1) As String
        Dim params As Dictionary(Of String, String)

        ' set keys and initialize dictionary for return values
        For n As Integer = 1 To MAX_DASHBOARD_ITEMS
            keys(n - 1) = "KPI" & n
        Next
        params = gGetParameters(userId, , keys)

        For n As Integer = 1 To MAX_DASHBOARD_ITEMS
            key = "KPI" & n
            ' A purely numeric stored value is replaced by the value fetched through
            ' gGetParameterViaNoteId for the same key, before the empty check runs.
            If IsNumeric(params(key)) Then
                params(key) = gGetParameterViaNoteId(mUserId, , key)
            End If
            If params(key) <> String.Empty Then
                ' Expects at least three fields, "queryId|display|expand". For example, "42|1|0"
                ' gives query id "42", Display True and Expand False, because CBool converts the
                ' "1" and "0" strings.
                dashboard = params(key).Split("|"c)
                Me.mDashboardItems.Add(key, New DashboardItem(key, dashboard(0), CBool(dashboard(1)), CBool(dashboard(2))))
            End If
        Next

    End Sub

    Public Sub Save()
        Me.Grid.Save()
        Me.ExplorerBar.Save()
        Me.Custom.Save()
        Me.Modules.Save()
        Me.HRRecord.Save()
        Me.Queries.Save()

        Dim dbitem As DashboardItem
        For n As Integer = 1 To MAX_DASHBOARD_ITEMS
            If Me.DashboardItems.ContainsKey("KPI" & n) Then
                dbitem = Me.DashboardItems("KPI" & n)
                ' Writes the same three-field format the constructor reads, with booleans as "1"
                ' or "0". For example, query 42 shown and collapsed is saved as "42|1|0".
                gSetParameterViaNoteId(mUserId, , dbitem.Key, dbitem.QueryId & "|" & IIf(dbitem.Display, "1", "0").ToString() & "|" & IIf(dbitem.Expand, "1", "0").ToString())
            Else
                ' Slots with no item are written as empty, so a removed item is not loaded again
                ' next time.
                gSetParameterViaNoteId(mUserId, , "KPI" & n, String.Empty)
            End If
        Next

    End Sub

    '  helper function converts user's UI selections from db to usable values
    ' returns color value from color name.
    ' returns color value from color value as string.
    Public Shared Function GetColour(paramValue As String, defaultValue As Color) As Color
        GetColour = Nothing
        ' An empty string and "0" both fall back to the default. A numeric string is read as a
        ' packed ARGB integer, so "-16777216" gives opaque black. Any other string is looked up as
        ' a known colour name, such as "Red".
        If paramValue = String.Empty Then
            GetColour = defaultValue
            ' UNLESS COLOR NAME = 0 
        ElseIf paramValue = "0" Then
            GetColour = defaultValue
        ElseIf IsNumeric(paramValue) Then
            GetColour = Color.FromArgb(Integer.Parse(paramValue))
        Else
            GetColour = Color.FromName(paramValue)
        End If
    End Function

    Public ReadOnly Property Grid() As GridSettings
        Get
            Return mGrid
        End Get
    End Property

    Public ReadOnly Property ExplorerBar() As ExplorerBarSettings
        Get
            Return mExplorerBar
        End Get
    End Property

    Public ReadOnly Property Custom() As CustomSettings
        Get
            Return mCustom
        End Get
    End Property

    Public ReadOnly Property Modules() As ModulesSettings
        Get
            Return mModules
        End Get
    End Property

    Public ReadOnly Property HRRecord() As HRRecordSettings
        Get
            Return mHRRecord
        End Get
    End Property

    Public ReadOnly Property Queries() As QueriesSettings
        Get
            Return mQueries
        End Get
    End Property

    ''' <summary>
    ''' Returns the live dictionary, so Save persists whatever callers add or remove. Only keys KPI1
    ''' to KPI10 are saved.
    ''' </summary>
    Public ReadOnly Property DashboardItems() As System.Collections.Generic.Dictionary(Of String, DashboardItem)
        Get
            Return mDashboardItems
        End Get
    End Property

End Class
