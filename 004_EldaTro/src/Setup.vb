' Reads the general ledger setup through a web service proxy created by Initialise, then returns a
' shortcut dimension code picked by number from the first setup record.
Imports System.Reflection

<ComClass(Setup.ClassId, Setup.InterfaceId, Setup.EventsId)> _
Public Class Setup

    Public Const ClassId As String = "4F3C27C8-1D5B-499c-A13F-D6946F0AF274"
    Public Const InterfaceId As String = "8CC120A2-61DF-465d-8A57-65D5FF564D49"
    Public Const EventsId As String = "C88057AF-E67B-4c64-9ABC-1ED79ACB9306"

    Private service As GeneralLedgerSetup.GeneralLedgerSetup_Service

    Public Sub New()
        MyBase.New()
    End Sub

    Public Function Initialise(ByVal url As String, ByVal user As String, ByVal password As String, ByVal domain As String) As Boolean

        service = New GeneralLedgerSetup.GeneralLedgerSetup_Service
        service.Url = url
        service.Credentials = New System.Net.NetworkCredential(user, password, domain)
        Return True

    End Function


    ''' <summary>
    ''' The property name is built from the number, so 3 reads Shortcut_Dimension_3_Code. A number
    ''' with no such public property makes InvokeMember throw. An empty or Nothing result from the
    ''' service gives an empty string.
    ''' </summary>
    Public Function GetShortcutCodeByDimension(ByVal dimension As Integer) As String

        Dim gls() As GeneralLedgerSetup.GeneralLedgerSetup = service.ReadMultiple(Nothing, String.Empty, 0)
        If gls Is Nothing OrElse gls.Length = 0 Then Return String.Empty
        Return GetProperty(gls(0), "Shortcut_Dimension_" & dimension & "_Code")

    End Function

    Private Function GetProperty(ByVal obj As Object, ByVal name As String) As Object
        Return obj.GetType().InvokeMember(name, BindingFlags.GetProperty Or BindingFlags.Instance Or BindingFlags.Public, Type.DefaultBinder, obj, Nothing)
    End Function


End Class
