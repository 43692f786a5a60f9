' Exposes the HR data functions to COM callers through IComInteropProvider. A caller runs
' Initialise first; it checks VARIATION_ID, USER_ID and CONFIG_PATH, then calls gfncConnection,
' and throws if any check fails. GetString then dispatches on the REQUEST argument and returns the
' argument string.
Imports System.Runtime.InteropServices
Imports GarraRia.HRClassFunctions
Imports GarraRia.HRGlobalFunctions

<ComVisible(True)>
<Guid("1239A316-519A-4F5A-BB41-E3034DC8C0CA")>
<ClassInterface(ClassInterfaceType.None)>
Public Class XMLInterface
    Implements IComInteropProvider

    Public Sub Initialise(args As String) Implements IComInteropProvider.Initialise
        If Not Environment(args) Then
            Throw New Exception("Class could not be instantiated. Unable to establish the environment")
        End If
    End Sub

    Public Function GetString(args As String) As String Implements IComInteropProvider.GetString
        Return Request(args)
    End Function

    Private Function Environment(args As String) As Boolean
        Dim strVARIATION_ID As String
        Dim strUSER_ID As String
        Dim strCONFIG_PATH As String

        strVARIATION_ID = gfncGetArgument(args, "VARIATION_ID")
        strUSER_ID = gfncGetArgument(args, "USER_ID")
        strCONFIG_PATH = gfncGetArgument(args, "CONFIG_PATH")

        ' All three arguments must be non-empty before a connection is tried; a False result from
        ' gfncConnection or a non-empty ERROR argument also fails.
        If strVARIATION_ID = "" Or strUSER_ID = "" Or strCONFIG_PATH = "" Then
            Environment = False
        Else
            If Not gfncConnection(args) Or Not gfncGetArgument(args, "ERROR") = "" Then
                Environment = False
            Else
                Environment = True
            End If
        End If

    End Function

    Private Function Request(args As String) As String
        Dim strREQUEST As String = gfncGetArgument(args, "REQUEST")

        ' DIARY is the only request handled; for any other value args are returned without the
        ' XML_DATA step.
        If strREQUEST = "DIARY" Then
            Dim strDiaryData As String = GetDiary(args)
            gsubAddArgument(args, "XML_DATA", strDiaryData)
        End If

        Return args
    End Function

    Private Function GetDiary(args As String) As String
        Dim diary As New Diary
        Return diary.GetDiary(args)
    End Function

End Class
