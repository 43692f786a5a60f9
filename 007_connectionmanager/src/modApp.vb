Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module modApp

    Public mstrFullString As String
    Public mstrDBType As String
    Public mstrProvider As String
    Public mstrServer As String
    Public mstrDB As String
    Public mstrUser As String
    Public mstrPassword As String
    Public mstrDrarovikWSUser As String
    Public mstrWebRef As String
    Public mstrWebUser As String
    Public mstrWebPassword As String
    Public mstrWebClient As String

    ''''' GREAT PLAINS
    Public mstrDYNFullString As String
    Public mstrDYNProvider As String
    Public mstrDYN_DB_1 As String
    Public mstrDYN_PASSWORD_1 As String
    Public mstrDYN_SERVER_1 As String
    Public mstrDYN_USER_1 As String

    ''''' NAVISION
    Public mstrNavServicesURL As String
    Public mstrNavGenJournalURL As String
    Public mstrNavCOAURL As String
    Public mstrNavGLSetupURL As String
    Public mstrNavProjectsURL As String
    Public mstrNavUser As String
    Public mstrNavPassword As String
    Public mstrNavDomain As String

    ''''' QUICKS
    Public mstrQLSFullString As String
    Public mstrQLSProvider As String
    Public mstrQLS_DBType As String
    Public mstrQLS_Server As String
    Public mstrQLS_DB As String
    Public mstrQLS_User As String
    Public mstrQLS_Password As String

    ''''' SOFTWARECALL
    Public mstrSOFTWARECALL As String
    Public mstrFOLDERPATH As String

    ''''' PSHR - for upgrade
    Public mstrDTTUSERID As String
    Public mstrDTTPASSWORD As String
    Public mstrConnectionString As String
    Public mstrCompanyCode As String

    Public Enum Providers
        SQLOLEDB
        SQLNCLI
        SQLNCLI10
        SQLNCLI11
        MSOLEDBSQL
    End Enum

    ''' <summary>
    ''' gfncBuildConnection receives the type as text, and Select Case compares that text with these
    ''' members numerically. So "0" selects SQL_7 and "1" selects SQL_7_TRUSTED. The SQL_2005 and
    ''' SQL_2008 members have no case there and give an empty string.
    ''' </summary>
    Public Enum DBType
        SQL_7
        SQL_7_TRUSTED
        SQL_2005
        SQL_2005_TRUSTED
        SQL_2008
        SQL_2008_TRUSTED
        ORACLE
        ORACLE_TRUSTED
    End Enum

    Public drarovikConfigFile As String = ""

    Public loggedIn As Boolean = False

    <STAThread()> _
    Sub Main()
        Application.EnableVisualStyles()

        Try
            ' Startup stops early when this assembly cannot be loaded, because modEnvironment uses
            ' its types. The message wording depends on whether the startup path contains the
            ' folder name, and End then stops the process before any form is shown.
            Reflection.Assembly.Load("GarraRia")
        Catch ex As Exception
            If Not Application.StartupPath.Contains("Drarovik") Then
                MsgBox(My.Application.Info.Title & " needs to be run in the Drarovik systems directory.", MsgBoxStyle.OkOnly, "Drarovik HR Applications")
            Else
                MsgBox(My.Application.Info.Title & " needs to be run in the PSPeople systems directory.", MsgBoxStyle.OkOnly, "PSPeople Application")
            End If
            End
        End Try


        ' Runs the message loop on the form's default instance until that form closes.
        Application.Run(frmConnManager)
    End Sub

    Public Function gfncBuildConnection(ByVal strDBType As String, _
          ByVal strInitialCatalog As String, _
          ByVal strDataSource As String, _
          Optional ByVal strUser As String = "", _
          Optional ByVal strPassword As String = "") As String

        ' Starts empty, so a type with no matching case returns an empty string rather than
        ' Nothing.
        gfncBuildConnection = ""

        ' An empty provider falls back to sqloledb, and this default is written back to the shared
        ' field, so every later call and every other reader sees it too. The Oracle branches
        ' ignore the provider.
        If mstrProvider Is Nothing Then
            mstrProvider = ""
        End If

        'NEXT 3 LINES ADDED TO FORCE CONNECTION THROUGH CORRECT PROVIDER 
        If Not mstrProvider.Length > 0 Then
            mstrProvider = "sqloledb"
        End If

        Select Case strDBType
            Case DBType.SQL_7
                ' Example: type "0", catalog "HR", source "SRV1", user "u" and password "p", with
                ' no provider set, give Provider=sqloledb;Data Source=SRV1;Initial Catalog=HR;User
                ' Id=u;Password=p;
                gfncBuildConnection = "Provider=" & mstrProvider & ";Data Source=" & strDataSource & ";Initial Catalog=" & strInitialCatalog & ";User Id=" & strUser & ";Password=" & strPassword & ";"

            Case DBType.SQL_7_TRUSTED
                ' Uses Windows authentication, so the user and password arguments are dropped.
                gfncBuildConnection = "Provider=" & mstrProvider & ";Data Source=" & strDataSource & ";Initial Catalog=" & strInitialCatalog & ";Integrated Security=SSPI;"

            Case DBType.ORACLE
                ' Both Oracle variants send the user and password. The trusted one only adds
                ' Persist Security Info and the TCP/IP network library setting.
                gfncBuildConnection = "Provider=msdaora.1;Password=" & strPassword & ";User ID=" & strUser & ";Data Source=" & strDataSource

            Case DBType.ORACLE_TRUSTED
                gfncBuildConnection = "Provider=msdaora.1;Password=" & strPassword & "" & ";User ID=" & strUser & ";Data Source=" & strDataSource & ";Persist Security Info=True;Network Library=DBMSSOCN"
        End Select

    End Function

    ''' <summary>
    ''' gfncDecrypt returns this text in place of a result when decoding throws.
    ''' </summary>
    Function HASH_KEY() As String
        Return "03216549877894561230ABCDEFFEDCBAUVWXYZZYXWVU<>?:@~{}!£$%^&*()_+/*/+_)(*&^%$£!}{~@:?><UVWXYZZYXWVUABCDEFFEDCBA03216549877894561230"
    End Function

    ''' <summary>
    ''' Accepts only ASCII letters and digits. gfncEncrypt uses it so that both the key and the
    ''' cipher characters stay within this set.
    ''' </summary>
    Private Function fncAlphaNumeric(ByVal strChar As Byte) As Boolean
        fncAlphaNumeric = False
        If strChar >= Asc("a") And strChar <= Asc("z") Then fncAlphaNumeric = True
        If strChar >= Asc("0") And strChar <= Asc("9") Then fncAlphaNumeric = True
        If strChar >= Asc("A") And strChar <= Asc("Z") Then fncAlphaNumeric = True
    End Function

    Public Function gfncEncrypt(ByVal CryptString As String) As String
        Dim intSeed As Short
        Dim bytRand As Byte
        Dim bytCryptChar As Byte
        Dim bytBaseChar As Byte
        Dim intCounter As Short

        gfncEncrypt = String.Empty
        ' Randomize seeds from the system timer, so encrypting the same text twice normally gives
        ' different output, yet both outputs decrypt to the same value.
        Randomize()
        intSeed = Len(CryptString)

        For intCounter = 1 To intSeed
            Do
                ' Rnd returns a value in [0,1), so after CByte rounding the candidate key falls
                ' between 1 and 255. The loop retries until the key is alphanumeric, differs from
                ' the plain character (equal values would XOR to zero) and XORs to another
                ' alphanumeric byte.
                bytBaseChar = CByte(254 * Rnd() + 1)
                If fncAlphaNumeric(bytBaseChar) Then
                    If bytBaseChar <> Asc(Mid$(CryptString, intCounter, 1)) Then
                        bytCryptChar = Asc(Mid$(CryptString, intCounter, 1)) Xor bytBaseChar
                        If fncAlphaNumeric(bytCryptChar) Then
                            Exit Do
                        End If
                    End If
                End If
            Loop

            ' Each plain character becomes two: the key, then the XOR result. For example, "A"
            ' (65) with key "1" (49) gives 65 Xor 49 = 112, which is "p", so "A" can encrypt to
            ' "1p". The output is always twice the input length.
            gfncEncrypt = gfncEncrypt & Chr(bytBaseChar) & Chr(Asc(Mid$(CryptString, intCounter, 1)) Xor bytBaseChar)
        Next

    End Function

    Public Function gfncDecrypt(ByVal CryptString As String) As String
        Dim intLooper As Short
        Dim intDecrypt As Short

        gfncDecrypt = String.Empty

        If CryptString = String.Empty Then gfncDecrypt = String.Empty : Exit Function

        Try
            ' Reads the input as key/cipher pairs, taking two characters from the front on each
            ' pass. For example, "1p" gives 112 Xor 49 = 65, which is "A", reversing gfncEncrypt.
            For intLooper = 1 To Len(CryptString) / 2
                intDecrypt = Asc(Left(CryptString, 1))
                CryptString = Right(CryptString, Len(CryptString) - 1)

                gfncDecrypt = gfncDecrypt & Chr(Asc(Left$(CryptString, 1)) Xor intDecrypt)
                CryptString = Right(CryptString, Len(CryptString) - 1)
            Next intLooper
        Catch ex As Exception
            ' Any exception while decoding, such as reading past the end of the text, replaces the
            ' whole result with the HASH_KEY text instead of returning partial output.
            gfncDecrypt = HASH_KEY()
        End Try

    End Function

End Module
