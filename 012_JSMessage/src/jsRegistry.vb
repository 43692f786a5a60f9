Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Friend Module jsRegistry
    'API error return codes
    Private Const ERROR_NONE As Integer = 0
    Private Const ERROR_BADDB As Integer = 1
    Private Const ERROR_BADKEY As Integer = 2
    Private Const ERROR_CANTOPEN As Integer = 3
    Private Const ERROR_CANTREAD As Integer = 4
    Private Const ERROR_CANTWRITE As Integer = 5
    Private Const ERROR_OUTOFMEMORY As Integer = 6
    Private Const ERROR_INVALID_PARAMETER As Integer = 7
    Private Const ERROR_ACCESS_DENIED As Integer = 8
    Private Const ERROR_INVALID_PARAMETERS As Integer = 87
    Private Const ERROR_NO_MORE_ITEMS As Integer = 259
    ' Reg Key Security Options
    Private Const KEY_ALL_ACCESS As Integer = &H3F 'KEY_READ + KEY_WRITE
    Private Const REG_OPTION_NON_VOLATILE As Integer = 0 ' Parameter is ignored... All keys are saved when Windows shutsdown.
    ''' <summary>
    ''' These are Integer literals with the top bit set, so their values are negative;
    ''' &amp;H80000001 is -2147483647.
    ''' </summary>
    Public Const HKEY_CLASSES_ROOT As Integer = &H80000000
    Public Const HKEY_CURRENT_USER As Integer = &H80000001
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Const KEY_NOTIFY As Integer = 16
    Private Const HKEY_USERS As Integer = &H80000003       ' not used by this prj
    Private Const HKEY_CURRENT_CONFIG As Integer = &H80000005 ' not used by this prj
    Const KEY_ENUMERATE_SUB_KEYS As Integer = 8
    Const KEY_QUERY_VALUE As Integer = 1
    ''' <summary>
    ''' 1 + 8 + 16 = 25, which is &amp;H19.
    ''' </summary>
    Const KEY_READ As Integer = &H19 ' ((KEY_QUERY_VALUE + KEY_ENUMERATE_SUB_KEYS + KEY_NOTIFY) And (Not SYNCHRONIZE))
    Public Const REG_SZ As Long = 1
    Private Const REG_DWORD As Long = 4

    ''' <summary>
    ''' The "A" aliases are the ANSI entry points; Declare marshals strings as ANSI by default.
    ''' </summary>
    Private Declare Function RegCloseKey Lib "advapi32.dll" (ByVal hKey As Long) As Long

    Private Declare Function RegCreateKeyEx Lib "advapi32.dll" Alias "RegCreateKeyExA" (ByVal hKey As Long, ByVal lpSubKey As String, ByVal Reserved As Long, ByVal lpClass As String, ByVal dwOptions As Long, ByVal samDesired As Long, ByVal lpSecurityAttributes As Long, ByRef phkResult As Long, ByVal lpdwDisposition As Long) As Long
    Private Declare Function RegDeleteKey Lib "advapi32.dll" Alias "RegDeleteKeyA" (ByVal hKey As Long, ByVal lpSubKey As String) As Long
    Private Declare Function RegOpenKeyEx Lib "advapi32.dll" Alias "RegOpenKeyExA" (ByVal hKey As Long, ByVal lpSubKey As String, ByVal ulOptions As Long, ByVal samDesired As Long, ByRef phkResult As Long) As Long
    ''' <summary>
    ''' Three names for the same RegQueryValueExA entry, differing only in how lpData is declared:
    ''' string buffer, number, or zero for no buffer.
    ''' </summary>
    Private Declare Function RegQueryValueExString Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal hKey As Long, ByVal lpValueName As String, ByVal lpReserved As Long, ByRef lpType As Long, ByVal lpData As String, ByRef lpcbData As Long) As Long
    Private Declare Function RegQueryValueExLong Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal hKey As Long, ByVal lpValueName As String, ByVal lpReserved As Long, ByRef lpType As Long, ByRef lpData As Long, ByRef lpcbData As Long) As Long
    Private Declare Function RegQueryValueExNULL Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal hKey As Long, ByVal lpValueName As String, ByVal lpReserved As Long, ByRef lpType As Long, ByVal lpData As Long, ByRef lpcbData As Long) As Long
    ''' <summary>
    ''' Two names for RegSetValueExA, one for each data type written.
    ''' </summary>
    Private Declare Function RegSetValueExString Lib "advapi32.dll" Alias "RegSetValueExA" (ByVal hKey As Long, ByVal lpValueName As String, ByVal Reserved As Long, ByVal dwType As Long, ByVal lpValue As String, ByVal cbData As Long) As Long
    Private Declare Function RegSetValueExLong Lib "advapi32.dll" Alias "RegSetValueExA" (ByVal hKey As Long, ByVal lpValueName As String, ByVal Reserved As Long, ByVal dwType As Long, ByRef lpValue As Long, ByVal cbData As Long) As Long
    ''' <summary>
    ''' Always reads under HKEY_CURRENT_USER, while JSSetKeyValue writes under HKEY_CLASSES_ROOT.
    ''' </summary>
    Function QueryValue(ByVal sKeyName As String, ByVal sValueName As String) As Object

        Dim hKey As Long         'handle of open key

        'open the specified key
        Call RegOpenKeyEx(HKEY_CURRENT_USER, sKeyName, 0, KEY_ALL_ACCESS, hKey)
        Call QueryValueEx(hKey, sValueName, QueryValue)
        ' The key is closed whatever the query returned.
        Call RegCloseKey(hKey)

    End Function

    ''' <summary>
    ''' The result of RegDeleteKey is discarded, so a failed delete is not reported.
    ''' </summary>
    Public Sub DeleteKey(ByVal sKeyName As String, Optional lngBaseKey As Long = HKEY_CLASSES_ROOT)

        Call RegDeleteKey(lngBaseKey, sKeyName)

    End Sub

    ''' <summary>
    ''' lValueType must be REG_SZ or REG_DWORD; any other type writes nothing.
    ''' </summary>
    Sub JSSetKeyValue(ByVal sKeyName As String, ByVal sValueName As String, ByVal vValueSetting As Object, ByVal lValueType As Long)
        ' -------------------------------------------------------------
        ' Creates a key and sets it values.
        ' ByVal sKeyName As String      Name of the key
        ' ByVal sValueName As String    Name of the nkey's value
        ' ByVal vValueSetting As String Setting of the value
        ' ByVal lValueType As Long      One of the four constants described above (String or Long)
        ' -------------------------------------------------------------

        Dim lRetVal As Long          'result of the SetValueEx function
        Dim hKey As Long         'handle of open key
        Dim lpSecurityAttributes As Long
        Dim sNull As String
        Dim lPredefinedKey As Long

        lPredefinedKey = HKEY_CLASSES_ROOT

        lpSecurityAttributes = 0
        sNull = vbNullString
        ' RegCreateKeyEx opens the key if it already exists and creates it otherwise.
        lRetVal = RegCreateKeyEx(lPredefinedKey, sKeyName, lpSecurityAttributes, sNull, REG_OPTION_NON_VOLATILE, KEY_ALL_ACCESS, 0, hKey, lRetVal)
        lRetVal = SetValueEx(hKey, sValueName, lValueType, vValueSetting)

        Call RegCloseKey(hKey)

    End Sub

    Private Sub CreateNewKey(ByVal sNewKeyName As String, ByVal lPredefinedKey As Long)
        ' --------------------------------------------------------------
        ' Creates the new key
        ' ByVal sNewKeyName As String   Name of the new key
        ' ByVal lPredefinedKey As Long  Must be one of the Predefined Handle
        '                               Types constants described above.
        ' --------------------------------------------------------------
        Dim lRetVal As Long        'result of the RegCreateKeyEx function
        Dim hNewKey As Long         'handle of the Key
        Dim lpSecurityAttributes As Long
        Dim sNull As String


        lpSecurityAttributes = 0
        sNull = vbNullString


        lRetVal = RegCreateKeyEx(lPredefinedKey, sNewKeyName, lpSecurityAttributes, sNull, REG_OPTION_NON_VOLATILE, KEY_ALL_ACCESS, 0, hNewKey, lRetVal)
        Call RegCloseKey(hNewKey)

    End Sub

    Private Function SetValueEx(ByVal hKey As Long, ByVal sValueName As String, ByVal lType As Long, ByVal vValue As Object) As Long
        ' ----------------------------------------------------------------
        ' Sets the data for a value under hKey
        ' ByVal hKey As Long               The Key for the data value
        ' ByVal sValueName As String       The subkey of the vKey key.
        ' ByVal lType As Long              Data type: Must be one of the constants
        '                                  from above (String or Long)
        ' ByVal vValue As Variant          The data for the specified value.
        ' ----------------------------------------------------------------
        Dim lValue As Long
        Dim lRetVal As Long
        Dim sValue As String

        Select Case lType
            Case REG_SZ
                ' The byte count must include the terminating null, so "abc" is sent as four
                ' bytes.
                sValue = vValue & vbNullChar
                lRetVal = RegSetValueExString(hKey, sValueName, 0&, lType, sValue, Len(sValue))

            Case REG_DWORD
                ' Option Strict Off converts here; a value that is not numeric throws.
                lValue = vValue
                ' A DWORD is always four bytes.
                lRetVal = RegSetValueExLong(hKey, sValueName, 0&, lType, lValue, 4&)
            Case Else
                ' Unsupported types return 0, the same code as ERROR_NONE.
                lRetVal = 0
        End Select

        SetValueEx = lRetVal
    End Function


    Private Function QueryValueEx(ByVal lhKey As Long, ByVal szValueName As String, ByRef vValue As Object) As Long
        ' -------------------------------------------------------------
        ' Returns a value under the supplied key.
        ' ByVal lhKey As Long      The Key to be checked
        ' ByVal szvalue As String  The name of the key's value
        ' ByRef vValue As Variant  The data to set the value to
        ' -------------------------------------------------------------
        Dim cch As Long
        Dim lrc As Long
        Dim lType As Long
        Dim lValue As Long
        Dim sValue As String

        ' Determine the size and type of data to be read
        lrc = RegQueryValueExNULL(lhKey, szValueName, 0&, lType, 0&, cch)

        Try
            Select Case lType
                Case REG_SZ:
                    sValue = Space(cch)
                    lrc = RegQueryValueExString(lhKey, szValueName, 0&, lType, sValue, cch)

                    If lrc = ERROR_NONE Then
                        ' cch counts the trailing null, so a stored "abc" gives cch = 4 and three
                        ' characters are kept.
                        vValue = Left$(sValue, cch - 1)
                    Else
                        vValue = Nothing
                    End If

                Case REG_DWORD:
                    lrc = RegQueryValueExLong(lhKey, szValueName, 0&, lType, lValue, cch)

                    ' On failure vValue is left as it was, unlike the string case, which sets it
                    ' to Nothing.
                    If lrc = ERROR_NONE Then vValue = lValue
                Case Else
                    ' -1 marks a value type this module does not read.
                    lrc = -1
            End Select
        Catch ex As Exception
            ' Returns whatever code was set before the exception.
            QueryValueEx = lrc
            Exit Function
        End Try

        QueryValueEx = lrc
    End Function

End Module
