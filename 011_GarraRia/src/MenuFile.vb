Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Text.RegularExpressions

Public Class MenuFile
    Private Const FORM_REF As String = "form_ref"
    Private Const QUERYREFERENCE As String = "queryreference"
    Private json As String

    Public Sub New(ByVal json As String)
        Me.json = json
        ' Me.json is passed ByRef, so the rewritten text replaces the stored field, and every
        ' later query sees the normalised keys.
        FormatReferenceKeys(Me.json)
    End Sub

    Public Function GetFormReferences() As List(Of String)

        Dim apps As New JArray

        ' The text is parsed again on every call. Its top level must be a JSON array, or
        ' JArray.Parse throws.
        apps = JArray.Parse(json)

        ' Get all the requested values from the json
        Dim formRefs As New List(Of String)

        ' The recursive-descent path finds form_ref at any depth. Objects, arrays and JSON nulls
        ' under that key are dropped by the JValue filter.
        formRefs = (From x In apps.SelectTokens($"..{FORM_REF}")
                    Where TryCast(x, JValue)?.Value IsNot Nothing
                    Select s = TryCast(x, JValue).Value.ToString).ToList

        formRefs = RemoveDuplicateListValues(formRefs)

        Return formRefs

    End Function

    Public Function GetQueryReferences() As List(Of String)

        Dim apps As New JArray

        apps = JArray.Parse(json)

        ' Get all the requested values from the json
        Dim queryRefs As New List(Of String)

        queryRefs = (From x In apps.SelectTokens($"..{QUERYREFERENCE}")
                    Where TryCast(x, JValue)?.Value IsNot Nothing
                    Select s = TryCast(x, JValue).Value.ToString).ToList

        queryRefs = RemoveDuplicateListValues(queryRefs)

        Return queryRefs

    End Function

    Private Function RemoveDuplicateListValues(ByVal inList As List(Of String)) As List(Of String)

        ' Distinct uses the default string comparison, so values that differ only in case are both
        ' kept.
        Return inList.Distinct.ToList()
    End Function

    Private Sub FormatReferenceKeys(ByRef json As String)
        ' The replacements act on the whole text, values included. Any casing of formreference
        ' becomes form_ref, and then any casing of form_ref and queryreference is lowered, so the
        ' case-sensitive path lookups match them.
        json = Regex.Replace(json, "formreference", FORM_REF, RegexOptions.IgnoreCase)
        json = Regex.Replace(json, FORM_REF, FORM_REF, RegexOptions.IgnoreCase)
        json = Regex.Replace(json, QUERYREFERENCE, QUERYREFERENCE, RegexOptions.IgnoreCase)
    End Sub
End Class
