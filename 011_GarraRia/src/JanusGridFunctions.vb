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

    ''' <summary>
    ''' Shows a column's codes as their descriptions: the value list holds the codes of the
    ''' field's lookup table (CODE_ID, DESCRIPTION), in the current company.
    ''' </summary>
    Public Sub gsubSetValueList(ByVal gexColumn As GridEXColumn, ByVal strEntity As String, ByVal strField As String, Optional ByVal bolShowCode As Boolean = False)
        Dim strTable As String = gfncGetFKTable(strEntity, strField)
        If strTable = String.Empty Then Exit Sub
        Dim dsData As DataSet = Nothing
        Dim strWhere As String = If(gfncFieldExists(strTable & ".VARIATION_ID"), " where VARIATION_ID = '" & Replace(VARIATION_ID(), "'", "''") & "'", String.Empty)
        gexColumn.ValueList.Clear()
        If gfncEnquiryDataSet("select CODE_ID, DESCRIPTION from " & strTable & strWhere & " order by DESCRIPTION", dsData) Then
            For Each drData As DataRow In dsData.Tables(0).Rows
                Dim strCode As String = Trim(String.Empty & drData(0).ToString)
                gexColumn.ValueList.Add(New GridEXValueListItem(strCode, If(bolShowCode, strCode & " - ", String.Empty) & Trim(drData(1).ToString)))
            Next
        End If
        gexColumn.HasValueList = True
    End Sub

    ''' <summary>Captions a grid's columns with the field labels of its entity.</summary>
    Public Sub gsubPrepareGrid(ByVal gexGrid As GridEX, ByVal strEntity As String, Optional ByVal strEmpId As String = "")
        For intIndex As Integer = 0 To gexGrid.RootTable.Columns.Count - 1
            With gexGrid.RootTable.Columns(intIndex)
                .Caption = gfncFieldLabel(strEntity & "." & .Key)
            End With
        Next
    End Sub

End Module
