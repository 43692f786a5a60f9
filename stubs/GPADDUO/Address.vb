' Stand-in for the VB6 update class of addresses (entity ADDRESS, data vault Class Address, so
' gfncOpenClass creates GPADDUO.Address): one ADMADRES row an address, keyed by SEQ_ID. Its callers
' pass the address as name, five lines, post code, country, office, home and fax phones and e-mail.
Imports System.Runtime.InteropServices

Namespace GPADDUO

    <ComVisible(True), ProgId("GPADDUO.Address")>
    Public Class Address
        Inherits UpdateObject

        Private Shared ReadOnly Fields() As String = {"NAME", "ADD_1", "ADD_2", "ADD_3", "ADD_4", "ADD_5", "POST_CODE", "COUNTRY_ID", "PHONE_OFFICE", "PHONE_HOME", "PHONE_FAX", "E_MAIL"}

        ''' <summary>Saves the address; a blank id gets a new one (ADM ADRES_ID counter), given back in strAddId.</summary>
        Public Function UpdateAddress(ByRef strAddId As String, ByVal strName As String, ByVal strAdd1 As String, ByVal strAdd2 As String, ByVal strAdd3 As String, ByVal strAdd4 As String, ByVal strAdd5 As String, ByVal strPostCode As String, ByVal strCountry As String, ByVal strPhoneOffice As String, ByVal strPhoneHome As String, ByVal strPhoneFax As String, ByVal strEmail As String) As Boolean
            strAddId = UCase(Trim(If(strAddId, "")))
            If strAddId = "" Then strAddId = NewId()
            Dim values() As String = {strName, strAdd1, strAdd2, strAdd3, strAdd4, strAdd5, strPostCode, strCountry, strPhoneOffice, strPhoneHome, strPhoneFax, strEmail}
            Dim data As New Dictionary(Of String, String)
            For i = 0 To Fields.Length - 1
                data(Fields(i)) = If(values(i), "")
            Next
            data("VARIATION_ID") = mstrVariation
            WriteRow("ADMADRES", New Dictionary(Of String, Object) From {{"SEQ_ID", strAddId}}, data)
            Return True
        End Function

        ''' <summary>Fills the arguments from the address; all blank when it is not on file.</summary>
        Public Function GetAddress(ByVal strAddId As String, ByRef strName As String, ByRef strAdd1 As String, ByRef strAdd2 As String, ByRef strAdd3 As String, ByRef strAdd4 As String, ByRef strAdd5 As String, ByRef strPostCode As String, ByRef strCountry As String, ByRef strPhoneOffice As String, ByRef strPhoneHome As String, ByRef strPhoneFax As String, ByRef strEmail As String) As Boolean
            Dim table = Rows("SELECT " & String.Join(", ", Fields) & " FROM ADMADRES WHERE SEQ_ID = @A", "@A", UCase(Trim(If(strAddId, ""))))
            Dim v(Fields.Length - 1) As String
            For i = 0 To Fields.Length - 1
                v(i) = If(table.Rows.Count = 0 OrElse IsDBNull(table.Rows(0)(i)), "", CStr(table.Rows(0)(i)).TrimEnd())
            Next
            strName = v(0) : strAdd1 = v(1) : strAdd2 = v(2) : strAdd3 = v(3) : strAdd4 = v(4) : strAdd5 = v(5) : strPostCode = v(6)
            strCountry = v(7) : strPhoneOffice = v(8) : strPhoneHome = v(9) : strPhoneFax = v(10) : strEmail = v(11)
            Return table.Rows.Count > 0
        End Function

        ''' <summary>One item of the address (NAME, ADD_1, POST_CODE, ...); "" when absent.</summary>
        Public Function GetDataItem(ByVal strAddId As String, ByVal strField As String) As String
            strField = UCase(Trim(strField))
            If Not Columns("ADMADRES").ContainsKey(strField) Then Return ""
            Return Scalar("", "SELECT [" & strField & "] FROM ADMADRES WHERE SEQ_ID = @A", "@A", UCase(Trim(strAddId)))
        End Function

        ''' <summary>The next free id of the ADM ADRES_ID counter (ADMCNTRL), as gfncAddress draws it.</summary>
        Private Function NewId() As String
            Do
                Dim strId = NextCounter(mstrVariation, "ADM", "ADRES_ID")
                If Rows("SELECT SEQ_ID FROM ADMADRES WHERE SEQ_ID = @A", "@A", strId).Rows.Count = 0 Then Return strId
            Loop
        End Function

    End Class

End Namespace
