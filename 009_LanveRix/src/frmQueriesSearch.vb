' Shows the queries described by XML data in a grid grouped by group name and lets the user filter
' them by text and pick one. The caller must call GetArguments before the form loads, because Load
' builds the grid rows from the stored XML. The OK and Close buttons always call the stored
' callback, and the caller then reads QueryId, which stays empty unless a query row was chosen.
Imports System.Text
Imports GarraRia
Imports GarraRia.DotNetFunctions
Imports Infragistics.Win.UltraWinGrid
Public Class frmQueriesSearch

    Private mXmlData As String
    Private mformCB As FormCallBack
    Private mDrarovikLayout As DrarovikLayout
    Private mQueryId As String = String.Empty
    Private DrarovikEnv As DrarovikEnvironment

    ''' <summary>
    ''' Only stores the arguments; they are read later in Load and the button handlers.
    ''' </summary>
    Public Sub GetArguments(ByVal xmlData As String, ByVal formCB As FormCallBack)
        mXmlData = xmlData
        mformCB = formCB
    End Sub

    Private Sub frmQueriesSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        HRScreenFunctions.gsubSetFormIcon(Me)
        DrarovikEnv = New DrarovikEnvironment()
        lblSchoolName.Text = DrarovikEnv.CompanyName

        mDrarovikLayout = New DrarovikLayout(mXmlData)
        Dim table As DataTable = New DataTable()
        table.Columns.Add("GROUP", GetType(String))
        table.Columns.Add("CODE", GetType(String))
        table.Columns.Add("NAME", GetType(String))
        ' Flattens every item of every group into one GROUP, CODE, NAME row.
        For Each group As DrarovikLayoutGroup In mDrarovikLayout.Groups
            For Each item As DrarovikLayoutGroupItem In group.Items
                table.Rows.Add(group.Name, item.Key, item.Name)
            Next
        Next
        queriesGrid.DataSource = table
        ' Sorting ascending with group-by on column 0 makes the grid show GROUP values as
        ' expandable group rows.
        queriesGrid.DisplayLayout.Bands(0).SortedColumns.Add(queriesGrid.DisplayLayout.Bands(0).Columns(0), False, True)
        With queriesGrid.DisplayLayout.Bands(0)
            .Columns(0).Header.Caption = "Group"
            .Columns(1).Header.Caption = "Query Reference"
            .Columns(2).Header.Caption = "Query Name"
        End With
        queriesGrid.Rows.ExpandAll(True)
        ' Clearing the active row makes OK refuse to proceed until the user picks a row.
        queriesGrid.ActiveRow = Nothing
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged

        Dim table As DataTable = CType(queriesGrid.DataSource, DataTable)
        Dim s As String = CType(sender, TextBox).Text

        ' Matches the typed text anywhere in the code or name; an empty box removes the filter and
        ' shows all rows.
        If s <> String.Empty Then
            Dim filterValue As String = EscapeLikeValue(s)
            table.DefaultView.RowFilter = "code LIKE '%" & filterValue & "%' or " & _
            "name LIKE '%" & filterValue & "%'"
        Else
            table.DefaultView.RowFilter = String.Empty
        End If
        txtSearch.Focus()
    End Sub

    ''' <summary>
    ''' Escapes text for a RowFilter LIKE pattern: quotes are doubled and wildcard or bracket
    ''' characters are wrapped in brackets, so "50%" becomes "50[%]" and "O'Neil" becomes "O''Neil".
    ''' </summary>
    Private Shared Function EscapeLikeValue(ByVal value As String) As String
        Dim sb As New StringBuilder()
        For Each c As Char In value
            Select Case c
                Case "'"c
                    sb.Append("''")
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(c).Append("]")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function

    Private Sub queriesGrid_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles queriesGrid.DoubleClickRow
        btnOk_Click(sender, e)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        mformCB.Invoke(Me)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Group rows carry no query code, so only a real data row is accepted.
        If Not queriesGrid.ActiveRow Is Nothing AndAlso Not queriesGrid.ActiveRow.IsGroupByRow Then
            mQueryId = CType(queriesGrid.ActiveRow.Cells(1).Value, String)
            Me.Close()
        Else
            MsgBox("No query selected.", MsgBoxStyle.Exclamation, "Query")
        End If
        ' Runs even when nothing was selected, so the form stays open and QueryId is unchanged.
        mformCB.Invoke(Me)
    End Sub

    Public ReadOnly Property QueryId() As String
        Get
            Return mQueryId
        End Get
    End Property

End Class
