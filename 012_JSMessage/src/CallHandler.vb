' Creates jsMessage objects from an error code plus optional text, and passes unhandled
' application exceptions to the main window. The private JSMsg overload takes content first, sets
' sender and exception to Nothing and defaults the code to GeneralInfo. UnhandledCapture tries to
' resolve a module from the exception's Source, ignoring any failure, then hands frmMain a
' one-entry error list.
Imports LanveRix
Public Module CallHandler

    Public Function JSMsg(ByVal errCode As ErrorCode.ErrorCodes, Optional content As String = "", Optional heading As String = "", Optional title As String = "", Optional ByVal sender As Object = Nothing, Optional ByVal e As Exception = Nothing) As jsMessage
        Return New jsMessage(errCode, content, heading, title, sender, e)
    End Function
    Private Function JSMsg(ByVal content As String, ByVal heading As String, ByVal title As String, Optional ByVal errCode As ErrorCode.ErrorCodes = ErrorCode.ErrorCodes.GeneralInfo) As jsMessage
        Return New jsMessage(errCode, content, heading, title, Nothing, Nothing)
    End Function

    Public Function UnhandledCapture(ByRef frmMainCast As frmMain, ByRef e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) As Boolean
        Dim myModule As System.Reflection.Module
        'Try replicating an unhandled error to see reaction

        Try
            myModule = System.Reflection.Assembly.Load(e.Exception.Source).ManifestModule
            Runtime.InteropServices.Marshal.GetHINSTANCE(myModule)
        Catch ex As Exception
        End Try
        ' Repeats the load above; any failure is caught and ignored so the hand-off to
        ' the main window still runs.
        Try
            myModule = System.Reflection.Assembly.Load(e.Exception.Source).ManifestModule
            Runtime.InteropServices.Marshal.GetHINSTANCE(myModule)
        Catch ex As Exception

            'Place Breakpoint
        End Try

        ' This replaces any existing ErrorList, so the window sees only this exception, tagged
        ' "NEW".
        Dim dict As Dictionary(Of Exception, String)
        dict = New Dictionary(Of Exception, String)
        dict.Add(e.Exception, "NEW")
        frmMainCast.ErrorList = dict

        ' Returns True on every path because both load attempts swallow their exceptions.
        Return True
    End Function

End Module
