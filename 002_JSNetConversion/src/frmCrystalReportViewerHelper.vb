' Shared helpers for the report viewer: loading a persisted ADO recordset from XML, taking a file
' name from a path, and reading the database name from the connection string held in
' mstrConnectionString.
Imports System.IO

Public Module frmCrystalReportViewerHelper
    'Generic functions
    Public mstrConnectionString As String

    '******************************************************************************

    Public Function gfncLoadRsFromXML(FullPath As String) As ADODB.Recordset
        Try
            Dim rs As New ADODB.Recordset
            If File.Exists(FullPath) Then
                ' Opens the file through the MSPersist provider as a forward-only, read-only
                ' recordset; &H100 is the ADO adCmdFile option. A missing file or any exception
                ' yields Nothing.
                rs.Open(FullPath, "Provider=MSPersist;", ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, &H100)
                Return rs
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function gfncGetFileName(fileName As String) As String
        gfncGetFileName = fileName
        Dim lngPointer As Integer
        ' The name is the text after the last backslash, so C:\Reports\a.rpt gives a.rpt; with no
        ' backslash the input comes back unchanged.
        lngPointer = InStrRev(fileName, "\")
        If lngPointer > 0 Then
            gfncGetFileName = Right(fileName, Len(fileName) - lngPointer)
        End If
    End Function


    Public Function DATABASE_NAME(Optional strDB As String = "", Optional strFeature As String = "") As String
        Dim lngPosition As Integer
        Dim strCON As String
        strCON = CONNECTION_STRING()
        If strFeature = "" Then strFeature = "Catalog"

        ' Finds the key case-insensitively and returns its value up to the next semicolon or the
        ' end. So ";Initial Catalog=HR;" gives HR, and a missing key gives an empty string.
        lngPosition = InStr(1, strCON, strFeature & "=", vbTextCompare)
        If lngPosition > 0 Then
            lngPosition = lngPosition + Len(strFeature) + 1
            strCON = Mid$(strCON, lngPosition)
            lngPosition = InStr(1, strCON, ";", vbTextCompare)
            If lngPosition > 0 Then
                strCON = Left$(strCON, lngPosition - 1)
            End If
        Else
            strCON = ""
        End If

        'Returns the name of the current HR database from the HR Connection Source
        DATABASE_NAME = strCON

    End Function

    Public Function CONNECTION_STRING() As String
        CONNECTION_STRING = mstrConnectionString
    End Function
End Module
