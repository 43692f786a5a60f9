Imports GarraRia
Imports GarraRia.JSProduct

Public Class frmDashboard
    ''' <summary>
    ''' Query XML strings passed in by GetArguments; the Load handler parses each into the query
    ''' groups offered in every combo box.
    ''' </summary>
    Private mXmlQueryMe As String
    Private mXmlQueryNotMe As String
    ''' <summary>
    ''' The caller's dictionary, keyed by combo box name, which btnOK_Click edits in place.
    ''' </summary>
    Private mDashboardItems As Dictionary(Of String, DashboardItem)
    ''' <summary>
    ''' Combo box name mapped to its newly chosen key; only the latest choice per box is kept.
    ''' </summary>
    Private mComboBoxesModified As Dictionary(Of String, String)
    ''' <summary>
    ''' Set on any recorded selection change, even if the form is then closed with btClose and the
    ''' dictionary is left unchanged.
    ''' </summary>
    Private mDashboardItemsModified As Boolean

    ''' <summary>
    ''' Must be called before the form loads, since the Load handler reads all three values.
    ''' </summary>
    Public Sub GetArguments(ByVal xmlQueryMe As String, ByVal xmlQueryNotMe As String, ByVal dashboardItems As Dictionary(Of String, DashboardItem))
        mXmlQueryMe = xmlQueryMe
        mXmlQueryNotMe = xmlQueryNotMe
        mDashboardItems = dashboardItems
    End Sub

    Private Sub frmDashboard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        gsubSetFormIcon(Me)
        Dim cacheItem As Cache.CacheItem
        ' The option list is built once and cached; later loads reuse it, whatever query XML was
        ' passed, and a cached Nothing leaves every combo box unbound.
        cacheItem = Cache.Get("dashboard")
        Dim queryList As List(Of EvriMex)
        If cacheItem Is Nothing Then
            queryList = New List(Of EvriMex)
            queryList.Add(New EvriMex("NoItem", "No Dashboard Item"))
            PopulateSystemList(queryList)
            PopulateSSRSList(queryList)
            PopulateQueriesList(queryList, New DrarovikLayout(mXmlQueryMe))
            PopulateQueriesList(queryList, New DrarovikLayout(mXmlQueryNotMe))
            Cache.Add("dashboard", queryList)
        Else
            queryList = cacheItem.Value
            If queryList Is Nothing Then
                Exit Sub
            End If
        End If
        ' Each box gets its own ArrayList copy so that boxes do not share one binding position and
        ' change their selections together.
        For Each comboBox As ComboBox In Me.Controls.OfType(Of ComboBox)()
            comboBox.DisplayMember = "Text"
            comboBox.ValueMember = "Key"
            comboBox.DataSource = New ArrayList(queryList)

            If mDashboardItems.ContainsKey(comboBox.Name) Then
                Dim dashboardItem As DashboardItem = mDashboardItems(comboBox.Name)
                ' The saved query is selected by key; the handler is attached only afterwards, so
                ' this initial selection is not recorded as a change.
                comboBox.SelectedValue = dashboardItem.QueryId
            Else
                comboBox.SelectedValue = "NoItem"
            End If
            AddHandler comboBox.SelectedValueChanged, AddressOf DashboardItem_SelectedValueChanged

        Next
        mComboBoxesModified = New Dictionary(Of String, String)
    End Sub

    ''' <summary>
    ''' Adds each group as a header entry, then its items indented by three spaces.
    ''' </summary>
    Private Shared Sub PopulateQueriesList(ByVal queryList As List(Of EvriMex), ByVal queries As DrarovikLayout)
        For Each group As DrarovikLayoutGroup In queries.Groups
            queryList.Add(New EvriMex(group.Key, group.Name))
            For Each item As DrarovikLayoutGroupItem In group.Items
                queryList.Add(New EvriMex(item.Key, "   " & item.Name))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Headers have no leading spaces and selectable entries start with spaces, a pattern that
    ''' DashboardItem_SelectedValueChanged relies on.
    ''' </summary>
    Private Shared Sub PopulateSystemList(ByVal queryList As List(Of EvriMex))
        queryList.Add(New EvriMex("SYS", "System Queries"))
        queryList.Add(New EvriMex("SYSDIARY", "   Diary"))
    End Sub

    Private Shared Sub PopulateSSRSList(ByVal queryList As List(Of EvriMex))
        ' Report paths become the keys, so a report's path is stored as the query id.
        Dim catalogItems As List(Of GarraRia.ReportService.CatalogItem) = ReportFunctions.GetExternalSSRSReports
        If catalogItems Is Nothing OrElse catalogItems.Count < 1 Then
            Exit Sub
        End If
        queryList.Add(New EvriMex("SSRS", "Reporting Services"))
        For Each catalogItem As GarraRia.ReportService.CatalogItem In catalogItems
            queryList.Add(New EvriMex(catalogItem.Path, "   " & catalogItem.Name))
        Next
    End Sub

    ''' <summary>
    ''' Records a choice only for "NoItem" or an indented entry, e.g. picking "   Diary" stores
    ''' "SYSDIARY", while picking the "System Queries" header stores nothing.
    ''' </summary>
    Private Sub DashboardItem_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim comboBox As ComboBox = DirectCast(sender, ComboBox)
        If ((comboBox.SelectedValue IsNot Nothing AndAlso comboBox.SelectedValue.ToString = "NoItem")) Or comboBox.Text(0) = " " Then
            If mComboBoxesModified.ContainsKey(comboBox.Name) Then
                mComboBoxesModified(comboBox.Name) = comboBox.SelectedValue.ToString
            Else
                mComboBoxesModified.Add(comboBox.Name, comboBox.SelectedValue.ToString)
            End If
            mDashboardItemsModified = True
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        For Each comboBoxModified As KeyValuePair(Of String, String) In mComboBoxesModified
            If mDashboardItems.ContainsKey(comboBoxModified.Key) Then
                Dim dashboardItem As DashboardItem = mDashboardItems(comboBoxModified.Key)
                ' "NoItem" removes an existing entry; any other key just changes its QueryId.
                If comboBoxModified.Value = "NoItem" Then
                    mDashboardItems.Remove(comboBoxModified.Key)
                Else
                    dashboardItem.QueryId = comboBoxModified.Value
                End If
            Else
                ' A box with no saved entry gets a new DashboardItem named after the box, unless
                ' it was set to "NoItem".
                If Not comboBoxModified.Value = "NoItem" Then
                    mDashboardItems.Add(comboBoxModified.Key, New DashboardItem(comboBoxModified.Key, comboBoxModified.Value, True, True))
                End If
            End If
        Next
        Me.Close()

    End Sub

    Private Sub btClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btClose.Click
        Me.Close()
    End Sub

    Public ReadOnly Property DashboardItemsModified() As Boolean
        Get
            Return mDashboardItemsModified
        End Get
    End Property
End Class
