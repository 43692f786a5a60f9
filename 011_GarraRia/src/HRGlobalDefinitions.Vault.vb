Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Xml

''' <summary>
''' Entity and field definitions read from the data vault (System\Resources\DataVault.xml:
''' Entity/Field elements with Type C, D or N, Length, PrimaryKey, XRefEntity, Label).
''' </summary>
Partial Public Module HRGlobalDefinitions

    Private mxmlVault As XmlDocument

    Private Function fncVault() As XmlDocument
        If mxmlVault Is Nothing Then
            mxmlVault = New XmlDocument
            Dim strFile As String = Path.Combine(gfncGetAppSystemResourcesPath(), "DataVault.xml")
            If File.Exists(strFile) Then mxmlVault.Load(strFile)
        End If
        Return mxmlVault
    End Function

    Private Function fncVaultFields(ByVal strEntity As String) As XmlNodeList
        Return fncVault().SelectNodes("//Entity[@Name='" & UCase(Trim(strEntity)).Replace("'", "") & "']/Field")
    End Function

    ''' <summary>A field element's child text ("" when absent); strItem is "TABLE.FIELD".</summary>
    Friend Function fncVaultValue(ByVal strItem As String, ByVal strElement As String) As String
        Dim arrParts() As String = Split(UCase(Trim(strItem)), ".")
        If arrParts.Length <> 2 Then Return String.Empty
        For Each xmlField As XmlElement In fncVaultFields(arrParts(0))
            If UCase(xmlField.GetAttribute("Name")) = arrParts(1) Then
                Dim xmlValue As XmlNode = xmlField.SelectSingleNode(strElement)
                Return If(xmlValue Is Nothing, String.Empty, Trim(xmlValue.InnerText))
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>The table a field's codes come from; with no entity, strField is "TABLE.FIELD".</summary>
    Public Function gfncGetFKTable(ByVal strEntity As String, ByVal strField As String) As String
        Return fncVaultValue(If(Trim(strEntity) = String.Empty, strField, strEntity & "." & strField), "XRefEntity")
    End Function

    ''' <summary>"S" text, "D" date or "N" number for "TABLE.FIELD"; "" when not defined.</summary>
    Public Function gfncFieldType(ByVal strItem As String) As String
        Select Case UCase(fncVaultValue(strItem, "Type"))
            Case "C" : Return "S"
            Case "D" : Return "D"
            Case "N" : Return "N"
        End Select
        Return String.Empty
    End Function

    ''' <summary>Amounts kept in hundredths (SmallValue Y in the vault) are shown divided by 100.</summary>
    Public Function gfncUnifaceSmallValue(ByVal strTable As String, ByVal strField As String) As Boolean
        Return UCase(fncVaultValue(strTable & "." & strField, "SmallValue")) = "Y"
    End Function

    ''' <summary>True when the entity's SEQ_ID is numeric.</summary>
    Public Function gfncNumericSEQ_ID(ByVal strEntity As String) As Boolean
        Return gfncFieldType(strEntity & ".SEQ_ID") = "N"
    End Function

    ''' <summary>The entity's field names; Nothing when the vault has none.</summary>
    Public Function gfncFieldList(ByVal strEntity As String) As String()
        Dim lstFields As New List(Of String)
        For Each xmlField As XmlElement In fncVaultFields(strEntity)
            lstFields.Add(UCase(xmlField.GetAttribute("Name")))
        Next
        Return If(lstFields.Count = 0, Nothing, lstFields.ToArray)
    End Function

    ''' <summary>Comma lists of the entity's field names, labels, icons (none) and ids (TABLE.FIELD).</summary>
    Public Sub gsubEntityProperties(ByVal strEntity As String, ByRef strList As String, ByRef strLabels As String, ByRef strIcons As String, ByRef strIDs As String, Optional ByVal strOptions As String = "")
        Dim lstLabels As New List(Of String)
        Dim lstIds As New List(Of String)
        Dim lstNames As New List(Of String)
        For Each strField As String In If(gfncFieldList(strEntity), New String() {})
            lstNames.Add(strField)
            lstLabels.Add(gfncFieldLabel(UCase(Trim(strEntity)) & "." & strField))
            lstIds.Add(UCase(Trim(strEntity)) & "." & strField)
        Next
        strList = String.Join(",", lstNames)
        strLabels = String.Join(",", lstLabels)
        strIcons = New String(","c, Math.Max(0, lstIds.Count - 1))
        strIDs = String.Join(",", lstIds)
    End Sub

    ''' <summary>The name at the same position of strFieldNameList as strName has in strFriendlyList; "" when absent.</summary>
    Public Function gfncSwapName(ByVal strName As String, ByVal strFriendlyList As String, ByVal strFieldNameList As String) As String
        Dim arrFriendly() As String = Split(UCase(strFriendlyList), ",")
        Dim arrNames() As String = Split(strFieldNameList, ",")
        Dim intPos As Integer = Array.IndexOf(arrFriendly.Select(Function(s) Trim(s)).ToArray, UCase(Trim(strName)))
        If intPos < 0 OrElse intPos > UBound(arrNames) Then Return String.Empty
        Return Trim(arrNames(intPos))
    End Function

    ''' <summary>The update class of an entity (the vault Entity's Class attribute), "" when none.</summary>
    Public Function gfncGetClassName(ByVal strEntity As String, Optional ByVal strType As String = "U") As String
        Dim xmlEntity As XmlElement = fncVault().SelectSingleNode("//Entity[@Name='" & UCase(Trim(strEntity)).Replace("'", "") & "']")
        If xmlEntity Is Nothing Then Return String.Empty
        Return xmlEntity.GetAttribute("Class")
    End Function

    ''' <summary>A diary/parameter entry of a module ("=" separated), kept as an ADMCNTRL parameter.</summary>
    Public Function gfncGetEntry(ByVal strModule As String, ByVal strKey As String) As String
        Return gGetParameter("UK", strModule, strKey)
    End Function

    ''' <summary>A new, unused ADMGRIDH code from the ADM GRID_ID counter.</summary>
    Public Function GRID_ID() As String
        Dim strCode As String
        Do
            strCode = strNextSeq("ADM", "GRID_ID")
        Loop While strDataExists("select CODE_ID from ADMGRIDH where CODE_ID = '" & strCode & "'") = "Y"
        Return strCode
    End Function

    ''' <summary>The bureau database role from the configuration file (BUREAU), e.g. "MASTER".</summary>
    Public Function BUREAU_DB_TYPE() As String
        Return gfncINI("BUREAU", True)
    End Function

    ''' <summary>
    ''' Compares the versions in "&lt;sVersion1&gt;..&lt;/sVersion1&gt;&lt;sVersion2&gt;..&lt;/sVersion2&gt;"
    ''' part by part as numbers: 1 when the first is higher, -1 when lower, 0 when equal.
    ''' </summary>
    Public Function CompareVersions(ByVal strArgs As String) As Integer
        Dim arr1() As String = Split(gfncGetArgument(strArgs, "sVersion1"), ".")
        Dim arr2() As String = Split(gfncGetArgument(strArgs, "sVersion2"), ".")
        For intI As Integer = 0 To Math.Max(arr1.Length, arr2.Length) - 1
            Dim dbl1 As Double = If(intI < arr1.Length, Val(arr1(intI)), 0)
            Dim dbl2 As Double = If(intI < arr2.Length, Val(arr2(intI)), 0)
            If dbl1 > dbl2 Then Return 1
            If dbl1 < dbl2 Then Return -1
        Next
        Return 0
    End Function

    ''' <summary>The company a portal form reference names (its VARIATION_ID), else the current one.</summary>
    Public Function DTC_VARIATION_ID(ByVal strPortalFormRef As String) As String
        Dim strVariationId As String = UCase(Trim(gfncGetArgument(strPortalFormRef, "VARIATION_ID")))
        Return If(strVariationId = String.Empty, VARIATION_ID(), strVariationId)
    End Function

    ''' <summary>True for the HR record itself: the employee master and its extension tables (PNLEMPMST...).</summary>
    Public Function gfncIsHRRecord(ByVal strEntity As String) As Boolean
        Return UCase(Trim(strEntity)).StartsWith("PNLEMPMST")
    End Function

    ''' <summary>The screen that maintains an entity (the vault Entity's Form attribute for "VB"), "" when none.</summary>
    Public Function gfncFormName(ByVal strEntity As String, Optional ByVal strKind As String = "VB") As String
        Dim xmlEntity As XmlElement = fncVault().SelectSingleNode("//Entity[@Name='" & UCase(Trim(strEntity)).Replace("'", "") & "']")
        If xmlEntity Is Nothing Then Return String.Empty
        Return xmlEntity.GetAttribute(If(UCase(strKind) = "VB", "Form", strKind))
    End Function

End Module
