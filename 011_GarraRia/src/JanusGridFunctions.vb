Option Strict Off
Option Explicit On

Imports Janus.Windows.GridEX

Public Module JanusGridFunctions

    ''' <summary>A column's value in the grid's current row, as trimmed text; "" without a row.</summary>
    Public Function gfncColumnValue(ByVal gexGrid As GridEX, ByVal strColumn As String) As String
        If gexGrid Is Nothing OrElse gexGrid.GetRow() Is Nothing Then Return String.Empty
        Dim objValue As Object = gexGrid.GetValue(strColumn)
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return String.Empty
        Return Trim(objValue.ToString)
    End Function

    ''' <summary>The position of a column (by key, any case) in the grid's root table; -1 when absent.</summary>
    Public Function gfncColumnIndex(ByVal gexGrid As GridEX, ByVal strColumn As String) As Integer
        For intIndex As Integer = 0 To gexGrid.RootTable.Columns.Count - 1
            If StrComp(gexGrid.RootTable.Columns(intIndex).Key, strColumn, CompareMethod.Text) = 0 Then Return intIndex
        Next
        Return -1
    End Function

End Module
