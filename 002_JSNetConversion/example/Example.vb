' Example COM caller of JSNetConversion: what a COM client (VB6 or script) does with
' CreateObject("JSNetConversion.XMLInterface"): Initialise it with the company, the user and the
' configuration file, then send a tagged request to GetString and read XML_DATA from the reply.
' Run with the database up (database/start.sh):
'   mono JSNetConversionExample.exe [configuration file, default 015_SelvoZa/src/App.config]
Imports JSNetConversion

Public Module Example

    Public ConfigPath As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../015_SelvoZa/src/App.config"))

    Sub Main(ByVal args() As String)
        If args.Length > 0 Then ConfigPath = args(0)
        ' The diary reads day-first dates, as on the UK desktops that call it.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Console.WriteLine(GetDiary("<ACTIVITY>EMP</ACTIVITY><EMP_ID>E100</EMP_ID><YEAR>2026</YEAR><SHOW_NON_WORKING_DAYS>Y</SHOW_NON_WORKING_DAYS>"))
    End Sub

    ''' <summary>The diary rowset XML for the request arguments, as the caller reads it.</summary>
    Public Function GetDiary(ByVal request As String) As String
        Dim provider As IComInteropProvider = New XMLInterface
        provider.Initialise("<VARIATION_ID>SELV</VARIATION_ID><USER_ID>ADMIN</USER_ID><CONFIG_PATH>" & ConfigPath & "</CONFIG_PATH>")
        Dim reply As String = provider.GetString("<REQUEST>DIARY</REQUEST>" & request)
        Return GarraRia.HRGlobalFunctions.gfncGetArgument(reply, "XML_DATA")
    End Function

End Module
