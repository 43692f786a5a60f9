Public Module SqlConverter
    ''' <summary>
    ''' The result has no surrounding parentheses. An empty list gives an empty string, and a list
    ''' of Nothing throws.
    ''' </summary>
    Public Function ConvertListToInClause(ByVal list As List(Of String)) As String

        'e.g. myList = {"a", "b", "c", "d", "e"}
        '     result = 'a','b','c','d','e'

        'NOTE: Single quotes are added to each value

        ConvertListToInClause = ""
        Dim sInClause As String = ""
        Dim ctr As Integer = 0
        For Each listItem In list
            ' The last item gets no trailing comma. Quotes are doubled, so O'Neil becomes
            ' 'O''Neil'.
            If ctr = list.Count - 1 Then
                sInClause = sInClause & String.Format("'{0}'", Replace(listItem, "'", "''"))
            Else
                sInClause = sInClause & String.Format("'{0}',", Replace(listItem, "'", "''"))
            End If
            ctr = ctr + 1
        Next

        'If there is nothing in the list return an empty string.
        If sInClause <> "" Then
            ConvertListToInClause = "{0}"
            ConvertListToInClause = String.Format(ConvertListToInClause, sInClause)
        End If

        Return ConvertListToInClause

    End Function
End Module
