Option Strict Off
Option Explicit On

''' <summary>
''' Settings encoding, password hashing and the licence key (SEK).
''' </summary>
Public Module HRCryptoFunctions

    ''' <summary>
    ''' Encodes a setting as the connection manager does (gfncEncrypt): each character becomes
    ''' a random alphanumeric base character followed by the character XOR that base.
    ''' </summary>
    Public Function EncryptSettings(ByVal strValue As String) As String
        Dim objText As New Text.StringBuilder
        Dim objRandom As New Random
        For Each chrValue As Char In String.Empty & strValue
            Dim intBase As Integer, intCrypt As Integer
            Do
                intBase = objRandom.Next(1, 255)
                intCrypt = AscW(chrValue) Xor intBase
            Loop Until fncAlphaNumeric(intBase) AndAlso intBase <> AscW(chrValue) AndAlso fncAlphaNumeric(intCrypt)
            objText.Append(ChrW(intBase)).Append(ChrW(intCrypt))
        Next
        Return objText.ToString
    End Function

    ''' <summary>Reads a setting written by EncryptSettings or the connection manager.</summary>
    Public Function DecryptSettings(ByVal strValue As String) As String
        Dim objText As New Text.StringBuilder
        strValue = String.Empty & strValue
        For intPos As Integer = 0 To strValue.Length - 2 Step 2
            objText.Append(ChrW(AscW(strValue(intPos + 1)) Xor AscW(strValue(intPos))))
        Next
        Return objText.ToString
    End Function

    Private Function fncAlphaNumeric(ByVal intChar As Integer) As Boolean
        Return (intChar >= AscW("a"c) AndAlso intChar <= AscW("z"c)) OrElse (intChar >= AscW("A"c) AndAlso intChar <= AscW("Z"c)) OrElse (intChar >= AscW("0"c) AndAlso intChar <= AscW("9"c))
    End Function

    Public Function GenerateSalt() As String
        Return Global.BCrypt.Net.BCrypt.GenerateSalt()
    End Function

    Public Function EncodePassword(ByVal strPassword As String, ByVal strSalt As String) As String
        Return Global.BCrypt.Net.BCrypt.HashPassword(strPassword, strSalt)
    End Function

    ''' <summary>
    ''' No system password is held in this code: the answer is a fresh random value each time,
    ''' so no typed password matches it.
    ''' </summary>
    Public Function SystemPassword(ByVal strCompany As String) As String
        Return Guid.NewGuid.ToString("N") & Chr(0)
    End Function

    ''' <summary>
    ''' The licence key has no decoder here: a key that cannot be read gives "" (refused).
    ''' </summary>
    Public Function gfncDecryptSEK(ByVal strCompressedSEK As String, ByVal strOrgID As String) As String
        Return String.Empty
    End Function

    ''' <summary>
    ''' The organisation id a licence is issued to, worked out from the organisation name. The
    ''' rule is not held here, so no name yields an id and every entered id is refused.
    ''' </summary>
    Public Function gfncComputeORG_ID(ByVal strOrgName As String) As String
        Return String.Empty
    End Function

    ''' <summary>
    ''' A module's flag position in the licence's allowed-modules string. The layout's JS_SP
    ''' value cannot be read here, so every module points at the first flag.
    ''' </summary>
    Public Function gfncDecryptSEKPosition(ByVal strSP As String, ByVal strModuleId As String) As Integer
        Return 0
    End Function

    ''' <summary>
    ''' The demo limit on accident records is lifted only by a readable licence; none is, so the
    ''' limit stays in force.
    ''' </summary>
    Public Function gfncAccRec() As Boolean
        Return gfncDecryptSEK(gGetParameter("", "JSE", "ORG_SEK"), gGetParameter("", "JSE", "ORG_ID")) <> String.Empty
    End Function

    ''' <summary>
    ''' The licence of the JSE ORG_SEK/ORG_ID parameters. gfncDecryptSEK reads no key, so each is
    ''' refused: expired, no module allowed, no employees, organisation prohibited.
    ''' </summary>
    Public Class SEK

        Public Shared ReadOnly Property ExpiryDate As Date
            Get
                Return Date.MinValue
            End Get
        End Property

        ''' <summary>One flag per module position (the 17 modules of GarraRia/Modules), each "0".</summary>
        Public Shared ReadOnly Property AllowedModules As String
            Get
                Return New String("0"c, 17)
            End Get
        End Property

        Public Shared ReadOnly Property MaxEmployees As Integer
            Get
                Return 0
            End Get
        End Property

        Public Shared ReadOnly Property OrgProhibit As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

End Module
