' Stand-in for the VB6 library lorradex: the launcher the desktop creates with
' CreateObject("lorradex.FormLauncher") to open one of the library's screens (see Screens.vb).
Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("lorradex.FormLauncher")>
Public Class FormLauncher
    Inherits FormLauncherBase
End Class
