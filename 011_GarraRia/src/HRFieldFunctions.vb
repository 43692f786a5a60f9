Option Strict Off
Option Explicit On

Imports ADODB

''' <summary>Keystroke filters and list filling for the data-entry controls.</summary>
Public Module HRFieldFunctions

    ''' <summary>Selects the text of the control that has the focus, so typing replaces it.</summary>
    Public Sub gsubHighLight()
        Dim frm As Form = Form.ActiveForm
        If frm Is Nothing Then Exit Sub
        Dim ctl As Control = frm.ActiveControl
        Do While TypeOf ctl Is ContainerControl AndAlso DirectCast(ctl, ContainerControl).ActiveControl IsNot Nothing
            ctl = DirectCast(ctl, ContainerControl).ActiveControl
        Loop
        If TypeOf ctl Is TextBoxBase Then DirectCast(ctl, TextBoxBase).SelectAll()
    End Sub

    ''' <summary>
    ''' Filters a key typed into a number: digits and control keys pass; "." passes once when
    ''' decimals are allowed; "-" passes first when negatives are allowed. 0 rejects the key.
    ''' </summary>
    Public Function gfncNumeric(ByVal intKeyAscii As Integer, Optional ByVal intDecimals As Integer = 0, Optional ByVal bolNegatives As Boolean = False, Optional ByVal ctlText As Object = Nothing, Optional ByVal strExtra As String = "") As Integer
        Dim chrKey As Char = ChrW(intKeyAscii)
        Dim strText As String = If(ctlText Is Nothing, String.Empty, String.Empty & ctlText.Text)
        If Char.IsControl(chrKey) OrElse Char.IsDigit(chrKey) Then Return intKeyAscii
        If strExtra <> String.Empty AndAlso strExtra.Contains(chrKey) Then Return intKeyAscii
        If chrKey = "."c AndAlso intDecimals > 0 AndAlso Not strText.Contains(".") Then Return intKeyAscii
        If chrKey = "-"c AndAlso bolNegatives AndAlso Not strText.Contains("-") Then Return intKeyAscii
        Return 0
    End Function

    ''' <summary>
    ''' Filters a key typed into text: letters, digits and control keys pass (upper-cased when
    ''' asked), as do the extra characters, spaces when bolSpace, other symbols when bolSymbols.
    ''' 0 rejects the key.
    ''' </summary>
    Public Function gfncAlphaNumeric(ByVal strKey As String, Optional ByVal bolUpperCase As Boolean = False, Optional ByVal strExtra As String = "", Optional ByVal bolSpace As Boolean = True, Optional ByVal bolSymbols As Boolean = True) As Integer
        If String.IsNullOrEmpty(strKey) Then Return 0
        Dim chrKey As Char = strKey(0)
        If bolUpperCase Then chrKey = Char.ToUpper(chrKey)
        If Char.IsLetterOrDigit(chrKey) OrElse Char.IsControl(chrKey) OrElse strExtra.Contains(chrKey) Then Return AscW(chrKey)
        If chrKey = " "c Then Return If(bolSpace, AscW(chrKey), 0)
        Return If(bolSymbols, AscW(chrKey), 0)
    End Function

    ''' <summary>
    ''' Fills a list control from a two-column array of gfncCreateArray (key, text); an empty
    ''' array gives an empty list. bolBlank adds an empty first entry, bolSort orders by text.
    ''' </summary>
    Public Sub gsubPopulateDDLFromArray(ByVal ctlList As ListControl, ByVal vntData As Object, Optional ByVal bolBlank As Boolean = True, Optional ByVal bolSort As Boolean = False, Optional ByVal strSelected As String = "")
        Dim lstItems As New List(Of EvriMex)
        If IsArray(vntData) Then
            For intRow As Integer = LBound(vntData, 1) To UBound(vntData, 1)
                lstItems.Add(New EvriMex(Trim(String.Empty & vntData(intRow, 0)), Trim(String.Empty & vntData(intRow, 1))))
            Next
        End If
        subFillList(ctlList, lstItems, bolBlank, bolSort, strSelected)
    End Sub

    ''' <summary>
    ''' Fills a list control with the codes (CODE_ID, DESCRIPTION) of a code table, in the
    ''' current company when the table has VARIATION_ID, filtered by strWhere when given.
    ''' </summary>
    Public Sub gsubPopulateDDL(ByVal ctlList As ListControl, ByVal strEntity As String, Optional ByVal strWhere As String = "", Optional ByVal bolBlank As Boolean = True, Optional ByVal bolSort As Boolean = True, Optional ByVal strSelected As String = "", Optional ByVal strMode As String = "")
        Dim lstItems As New List(Of EvriMex)
        If Trim(strEntity) = String.Empty Then
            ' No table: the codes are the data vault list (XRefList) of the field the control's Tag
            ' names as "FIELD.ENTITY".
            Dim arrTag() As String = Split(String.Empty & CStr(ctlList.Tag) & ".", ".")
            For Each strCode As String In Split(fncVaultValue(arrTag(1) & "." & arrTag(0), "XRefList"), ",")
                If Trim(strCode) <> String.Empty Then lstItems.Add(New EvriMex(Trim(strCode), Trim(strCode)))
            Next
            subFillList(ctlList, lstItems, bolBlank, bolSort, strSelected)
            Return
        End If
        Dim strSQL As String = "select CODE_ID, DESCRIPTION from " & strEntity
        Dim lstWhere As New List(Of String)
        If gfncFieldExists(strEntity & ".VARIATION_ID") Then lstWhere.Add("VARIATION_ID = '" & Replace(VARIATION_ID(), "'", "''") & "'")
        If Trim(strWhere) <> String.Empty Then lstWhere.Add("(" & strWhere & ")")
        If lstWhere.Count > 0 Then strSQL &= " where " & String.Join(" and ", lstWhere)
        Dim rsData As Recordset = Nothing
        Try
            If gfncEnquiryRecordSet(strSQL, rsData) Then
                Do While Not rsData.EOF
                    lstItems.Add(New EvriMex(Trim(gfncGetValue(rsData.Fields(0))), Trim(gfncGetValue(rsData.Fields(1)))))
                    rsData.MoveNext()
                Loop
            End If
        Finally
            gsubCloseRecordSet(rsData)
        End Try
        subFillList(ctlList, lstItems, bolBlank, bolSort, strSelected)
    End Sub

    Private Sub subFillList(ByVal ctlList As ListControl, ByVal lstItems As List(Of EvriMex), ByVal bolBlank As Boolean, ByVal bolSort As Boolean, ByVal strSelected As String)
        If bolSort Then lstItems = lstItems.OrderBy(Function(i) i.Value.ToString).ToList
        If bolBlank Then lstItems.Insert(0, New EvriMex(String.Empty, String.Empty))
        ctlList.DataSource = Nothing
        ctlList.DisplayMember = "Value"
        ctlList.ValueMember = "Key"
        ctlList.DataSource = lstItems
        If strSelected <> String.Empty Then ctlList.SelectedValue = strSelected
    End Sub

    ''' <summary>The caption of "TABLE.FIELD": its Label in the data vault, else the field name.</summary>
    Public Function gfncFieldLabel(ByVal strItem As String) As String
        Dim strLabel As String = fncVaultValue(strItem, "Label")
        If strLabel = String.Empty AndAlso InStr(strItem, ".") > 0 Then strLabel = Mid(Trim(strItem), InStr(strItem, ".") + 1)
        Return strLabel
    End Function

    ''' <summary>
    ''' Fills a grid with "code=description;..." pairs (columns CODE_ID and DESCRIPTION).
    ''' </summary>
    Public Sub gsubPopulateDDLFromStringArray(ByVal gexGrid As Janus.Windows.GridEX.GridEX, ByVal strPairs As String)
        Dim dtData As New DataTable
        dtData.Columns.Add("CODE_ID")
        dtData.Columns.Add("DESCRIPTION")
        For Each strPair As String In Split(String.Empty & strPairs, ";")
            If Trim(strPair) = String.Empty Then Continue For
            Dim intPos As Integer = InStr(strPair, "=")
            If intPos = 0 Then
                dtData.Rows.Add(strPair, strPair)
            Else
                dtData.Rows.Add(Left(strPair, intPos - 1), Mid(strPair, intPos + 1))
            End If
        Next
        gexGrid.DataSource = dtData
    End Sub

End Module
