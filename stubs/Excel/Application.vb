' Stand-in for Microsoft Excel's automation object (ProgId Excel.Application). The desktop only
' starts it to learn whether Excel is there and closes it again; the export itself writes the file.
Imports System.Runtime.InteropServices

Namespace Excel

    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        ' Nothing is open, so there is nothing to close.
        Public Sub Quit()
        End Sub
    End Class

End Namespace
