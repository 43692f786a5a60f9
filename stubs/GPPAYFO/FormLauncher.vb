' Stand-in for the VB6 screen library GPPAYFO: the launcher the desktop creates with
' CreateObject("GPPAYFO.FormLauncher") to open one of the library's screens (see Screens.vb).
Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("GPPAYFO.FormLauncher")>
Public Class FormLauncher
    Inherits FormLauncherBase
End Class
