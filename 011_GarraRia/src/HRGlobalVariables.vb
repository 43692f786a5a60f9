Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

''' <summary>
''' Process-wide values of the signed-in session, read from the environment object that
''' SetEnvironment/SelectCompany fill (GlobalEnvironment.mobjEnvironment).
''' </summary>
Public Module HRGlobalVariables

    ''' <summary>Dates written to the database use this format.</summary>
    Public Const DATE_FORMAT As String = "yyyy-MM-dd"

    Public Enum DrarovikTextBoxState
        Normal = 0
        Alpha = 1
        Numeric = 2
        Number = 3
        DateType = 4
        [ReadOnly] = 5
        Invalid = 6
    End Enum

    Public Enum UserType
        Administrator = 0
        Admin = 0
        cOFFICER = 1
        Pay_Hr_Personnel = 2
    End Enum

    ''' <summary>Database types of the configuration file (DBType setting), in the connection manager's order.</summary>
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

    Public Enum ButtonType
        OK = 0
        Cancel = 1
        Delete = 2
    End Enum

    <StructLayout(LayoutKind.Sequential)>
    Public Structure WINDOWPLACEMENT
        Public length As Integer
        Public flags As Integer
        Public showCmd As Integer
        Public ptMinPosition As Point
        Public ptMaxPosition As Point
        Public rcNormalPosition As Rectangle
    End Structure

    Public Class UserSettings
        Public CustomSQLCreator As Boolean
        Public MultipleSchools As Boolean
    End Class

    Public CurrentUserSettings As New UserSettings

    Public Function USER_ID() As String
        If mobjEnvironment Is Nothing Then Return String.Empty
        Return UCase(Trim(String.Empty & mobjEnvironment.HREnvironment.UserCode))
    End Function

    Public Function VARIATION_ID() As String
        If mobjEnvironment Is Nothing Then Return String.Empty
        Return UCase(Trim(String.Empty & mobjEnvironment.CompanyCode))
    End Function

    ''' <summary>"WHERE VARIATION_ID = '...' " with a trailing space, for appending "AND ...".</summary>
    Public Function VARIATION_WHERE() As String
        Return "WHERE VARIATION_ID = '" & Replace(VARIATION_ID(), "'", "''") & "' "
    End Function

    ''' <summary>
    ''' Administrators (ADMUSER.GLOBAL_ACCESS) first, then payroll/HR personnel in the ABW
    ''' environment; every other user is an officer.
    ''' </summary>
    Public Function USER_TYPE() As UserType
        If gfncAdministrator(USER_ID()) Then Return UserType.Administrator
        If gfncABW() Then Return UserType.Pay_Hr_Personnel
        Return UserType.cOFFICER
    End Function

    ''' <summary>
    ''' The OLE DB provider family of a connection: "SQLOLEDB" for SQL Server providers,
    ''' "MSDAORA" for Oracle.
    ''' </summary>
    Public Function DATABASE_TYPE(Optional ByVal strConnection As String = "") As String
        Dim strProvider As String = UCase(gfncConnectionPart(gfncConnectionString(strConnection), "Provider"))
        If strProvider.StartsWith("MSDAORA") OrElse strProvider.StartsWith("ORAOLEDB") Then Return "MSDAORA"
        Return "SQLOLEDB"
    End Function

    Public Function CONCATENATE_CHARACTER(Optional ByVal strConnection As String = "") As String
        If DATABASE_TYPE(strConnection) = "SQLOLEDB" Then Return "+"
        Return "||"
    End Function

End Module
