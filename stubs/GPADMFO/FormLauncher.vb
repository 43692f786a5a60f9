' Stand-in for the VB6 screen library GPADMFO: the launcher the desktop creates with
' CreateObject("GPADMFO.FormLauncher") to open one of the library's screens (see Screens.vb).
Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("GPADMFO.FormLauncher")>
Public Class FormLauncher
    Inherits FormLauncherBase
End Class
