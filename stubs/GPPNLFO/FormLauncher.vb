' Stand-in for the VB6 screen library GPPNLFO: the launcher the desktop creates with
' CreateObject("GPPNLFO.FormLauncher") to open one of the library's screens (see Screens.vb).
Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("GPPNLFO.FormLauncher")>
Public Class FormLauncher
    Inherits FormLauncherBase
End Class
