Imports System.IO

Public Module frmCrystalReportViewerHelper
    'Generic functions
    Public mstrConnectionString As String

    ''' <summary>
    ''' Returns Nothing for an empty name or a missing file.
    ''' </summary>
    Public Function gfncGetFileContents(strFileName As String) As String
        ' *****************************************************************
        ' Returns the complete contents of a text file
        ' *****************************************************************

        If strFileName <> "" Then
            If gfncFileExists(strFileName) Then
                gfncGetFileContents = My.Computer.FileSystem.ReadAllText(strFileName)
            End If
        End If
    End Function
    '******************************************************************************

    Public Function gfncGetArgument(strArgList As String, strFieldName As String, Optional strDataType As String = "S") As String
        ' Finds the first tag named strFieldName, ignoring case, as "<NAME>" or, failing that,
        ' "<NAME " with attributes. The value runs from the tag's ">" to "</NAME>", or to the end
        ' of the list when the tag is unclosed, with trailing spaces removed. For example,
        ' "<EMP_ID>12 </EMP_ID>" gives "12". A missing tag gives "".
        Dim strCurrentCharacter As String
        Dim strResult As String

        gfncGetArgument = ""
        strFieldName = Trim(strFieldName)
        strArgList = Trim(strArgList)
        If strArgList = "" Or strFieldName = "" Then Exit Function

        '****** Check data type
        strDataType = UCase(Trim(strDataType))
        If strDataType <> "D" And strDataType <> "N" And strDataType <> "B" Then strDataType = "S"

        Dim lngPosition As Long
        lngPosition = InStr(1, strArgList, "<" & strFieldName & ">", vbTextCompare)

        If lngPosition < 1 Then
            lngPosition = InStr(1, strArgList, "<" & strFieldName & " ", vbTextCompare)
        End If

        If lngPosition < 1 Then Exit Function

        '****** Strip to the start of the data
        lngPosition = lngPosition + Len(strFieldName) + 1
        strArgList = Mid(strArgList, lngPosition)

        '****** Strip to the end of the data
        lngPosition = InStr(1, strArgList, "</" & strFieldName & ">", vbTextCompare)
        If lngPosition > 0 Then
            lngPosition = lngPosition - 1
            strArgList = Left(strArgList, lngPosition)
        End If

        lngPosition = InStr(1, strArgList, ">", vbTextCompare)
        If lngPosition < 1 Then Exit Function

        strArgList = Mid(strArgList, lngPosition + 1)
        strArgList = RTrim(strArgList)

        '****** String value being returned
        If strDataType <> "S" And strArgList <> "" Then
            strResult = Trim(strArgList)
            strArgList = ""
            If strDataType = "N" Then

                Dim bolDecimal As Boolean, bolNegative As Boolean
                ' Type N keeps digits, a leading minus and only the first decimal point, so
                ' "-1.2.3a" gives "-1.23".
                If Left(strResult, 1) = "-" Then
                    bolNegative = True
                Else
                    bolNegative = False
                End If
                strResult = Replace(strResult, "-", "", 1, , vbTextCompare)
                If bolNegative Then strResult = "-" & strResult

                bolDecimal = False

                While strResult <> ""
                    strCurrentCharacter = Left(strResult, 1)
                    strResult = Mid(strResult, 2)
                    If InStr(1, "1234567890.-", strCurrentCharacter, vbTextCompare) > 0 Then
                        If strCurrentCharacter = "." Then
                            If bolDecimal Then
                                strCurrentCharacter = ""
                            Else
                                bolDecimal = True
                            End If
                        End If
                        If strCurrentCharacter <> "" Then
                            strArgList = strArgList & strCurrentCharacter
                        End If
                    End If
                End While

            End If
        End If

        gfncGetArgument = strArgList
    End Function


    ''' <summary>
    ''' Returns Nothing when the file is missing or opening fails, so callers must test the result.
    ''' </summary>
    Public Function gfncLoadRsFromXML(FullPath As String) As ADODB.Recordset
        Try
            Dim rs As New ADODB.Recordset
            If File.Exists(FullPath) Then
                ' &H100 is adCmdFile, so the MSPersist provider reads FullPath as a saved
                ' recordset file.
                rs.Open(FullPath, "Provider=MSPersist;", ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, &H100)
                Return rs
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the text after the last backslash, so "C:\a\b.xml" gives "b.xml". Without a
    ''' backslash the input is returned.
    ''' </summary>
    Public Function gfncGetFileName(fileName As String) As String
        gfncGetFileName = fileName
        Dim lngPointer As Integer
        lngPointer = InStrRev(fileName, "\")
        If lngPointer > 0 Then
            gfncGetFileName = Right(fileName, Len(fileName) - lngPointer)
        End If
    End Function

    Public Function gfncFileExists(strFileName As String) As Boolean

        strFileName = Trim(strFileName)
        strFileName = UCase(strFileName)

        If strFileName = "" Then
            gfncFileExists = False
            Exit Function
        End If

        gfncFileExists = My.Computer.FileSystem.FileExists(strFileName)
    End Function

    ''' <summary>
    ''' Returns the value after "strFeature=" up to the next ";" or the end. The default key
    ''' "Catalog" also matches "Initial Catalog=HR;", giving "HR". Returns "" when the key is
    ''' absent.
    ''' </summary>
    Public Function DATABASE_NAME(Optional strDB As String = "", Optional strFeature As String = "") As String
        Dim lngPosition As Integer
        Dim strCON As String
        strCON = CONNECTION_STRING()
        If strFeature = "" Then strFeature = "Catalog"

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
