' Builds comma-separated lists of column labels and field names for an entity, derived from what
' gsubEntityProperties supplies. gfncGetLabelList renames some labels to friendlier ones, and
' gfncGetFilterList starts from that list, so it sees the renamed labels. An empty entity name
' yields an empty string.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Module HRGlobalDefinitions

    Public Function gfncGetFilterList(ByRef strEntity As String) As String

        Dim strList As String

        gfncGetFilterList = ""

        If strEntity <> "" Then

            strList = gfncGetLabelList(strEntity)
            ' Only whole labels with commas on both sides are removed here, so a final Notes is
            ' handled by the next check.
            strList = Replace(strList, ",Notes,", ",", 1, -1, CompareMethod.Text)

            ' Removes a trailing Notes, for example "Name,Notes" (length 10) becomes "Name".
            If Right(strList, 6) = ",Notes" Then
                strList = Left(strList, Len(strList) - 6)
            End If

            ' Drops the label that gfncGetLabelList produced from Sequence.
            strList = Replace(strList, ",Record Reference,", ",", 1, -1, CompareMethod.Text)

            gfncGetFilterList = strList

        End If

    End Function

    Public Function gfncGetLabelList(ByRef strEntity As String) As String

        Dim strList As String
        Dim strLabels As String
        Dim strIcons As String
        Dim strIDs As String

        strList = ""
        strLabels = ""
        strIcons = ""
        strIDs = ""

        gfncGetLabelList = ""

        If strEntity <> "" Then

            gsubEntityProperties(strEntity, strList, strLabels, strIcons, strIDs, "")

            ' A leading comma is added for the match so the first label is also matched as a whole label.
            strLabels = Mid(Replace("," & strLabels, ",Variation,", ",Company Code,", 1, -1, CompareMethod.Text), 2)
            ' Without a leading comma this matches only non-first labels, e.g. "A,Employee,B"
            ' becomes "A,Employee Reference,B".
            strLabels = Replace(strLabels, ",Employee,", ",Employee Reference,", 1, -1, CompareMethod.Text)
            strLabels = Replace(strLabels, ",Sequence,", ",Record Reference,", 1, -1, CompareMethod.Text)

            gfncGetLabelList = strLabels

        End If

    End Function

    Public Function gfncGetFieldNameList(ByRef strEntity As String) As String

        Dim strList As String
        Dim strLabels As String
        Dim strIcons As String
        Dim strIDs As String

        strList = ""
        strLabels = ""
        strIcons = ""
        strIDs = ""

        gfncGetFieldNameList = ""

        If strEntity <> "" Then

            gsubEntityProperties(strEntity, strList, strLabels, strIcons, strIDs, "")

            gfncGetFieldNameList = strList

        End If

    End Function

    Public Enum AddType As Integer
        HOME = 1
        EMER = 2
        NOK = 3
        NOK_WORK = 4
    End Enum

End Module
