' Stand-in for the VB6 back-end class GPADMBO.CreateDatabase (entity CREATE_DATABASE): brings the
' database up to the environment's data vault. GenerateTables creates each vault entity's table
' that is missing (PRIMARY Y) and adds the fields a table lacks (DEEP_SYNCH Y), then records the
' vault's version as the JSE DATAVAULT parameter, which reads UPDATING while the work runs.
' The vault names no secondary tables or database scripts, so SECONDARY and EXECUTE_DB_SQL change
' nothing here.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Xml

Namespace GPADMBO

    <ComVisible(True), ProgId("GPADMBO.CreateDatabase")>
    Public Class CreateDatabase

        Private mEnvironment As Object

        Public Function OpenObject(environment As Object) As Boolean
            mEnvironment = environment
            Return environment IsNot Nothing
        End Function

        Public Function GenerateTables(ByRef args As String) As Boolean
            Dim vault As XmlDocument = mEnvironment.HREnvironment.DataVault
            If vault Is Nothing Then Return False
            Dim primary = GetTag(args, "PRIMARY") = "Y", deepSynch = GetTag(args, "DEEP_SYNCH") = "Y"
            SetVersion("UPDATING")
            For Each entity As XmlElement In vault.SelectNodes("//Entity")
                Dim table = Name(entity.GetAttribute("Name"))
                Dim columns = Rows("SELECT COLUMN_NAME FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @T", "@T", table).
                    Rows.Cast(Of DataRow).Select(Function(r) UCase(Text(r(0)))).ToList()
                Dim definitions As New List(Of String), keys As New List(Of String)
                For Each field As XmlElement In entity.SelectNodes("Field")
                    Dim column = Name(field.GetAttribute("Name"))
                    If field.SelectSingleNode("PrimaryKey[.='Y']") IsNot Nothing Then keys.Add(column)
                    If Not columns.Contains(UCase(column)) Then definitions.Add(column & " " & ColumnType(field))
                Next
                If columns.Count = 0 AndAlso primary AndAlso definitions.Count > 0 Then
                    If keys.Count > 0 Then definitions.Add("PRIMARY KEY (" & String.Join(", ", keys) & ")")
                    Execute("CREATE TABLE " & table & " (" & String.Join(", ", definitions) & ")")
                ElseIf columns.Count > 0 AndAlso deepSynch Then
                    For Each definition In definitions
                        Execute("ALTER TABLE " & table & " ADD " & definition)
                    Next
                End If
            Next
            SetVersion(mEnvironment.HREnvironment.DataVaultVersion)
            Return True
        End Function

        Private Shared Sub SetVersion(version As String)
            Execute("DELETE FROM ADMCNTRL WHERE VARIATION_ID = 'JSE' AND PARAM_ID = 'DATAVAULT'")
            Execute("INSERT INTO ADMCNTRL (CONTROL_TYPE, VARIATION_ID, LANGUAGE_ID, MODULE_ID, PARAM_ID, PARAM_LABEL, LOCAL_VALUE, PARAM_DEFAULT, PARAM_VALUE, PARAM_TYPE) " &
                    "VALUES ('P', 'JSE', 'UK', 'JSE', 'DATAVAULT', 'Data vault version', 0, '', @V, 'S')", "@V", version)
        End Sub

        ''' <summary>A table or column name of the vault, refused unless it is a plain identifier.</summary>
        Private Shared Function Name(value As String) As String
            If Not Regex.IsMatch(value, "^\w+$") Then Throw New ArgumentException("Not a name: " & value)
            Return UCase(value)
        End Function

        ''' <summary>C text of its Length, D date, N number of its Precision and Scale.</summary>
        Private Shared Function ColumnType(field As XmlElement) As String
            Dim length = CInt(Val(field.SelectSingleNode("Length")?.InnerText))
            Select Case field.SelectSingleNode("Type")?.InnerText
                Case "D"
                    Return "DATETIME"
                Case "N"
                    Dim precision = CInt(Val(field.SelectSingleNode("Precision")?.InnerText))
                    Return "DECIMAL(" & If(precision > 0, precision, Math.Max(length, 1)) & ", " & CInt(Val(field.SelectSingleNode("Scale")?.InnerText)) & ")"
            End Select
            Return "VARCHAR(" & Math.Max(length, 1) & ")"
        End Function

    End Class

End Namespace
