Option Strict Off
Option Explicit On

''' <summary>
''' Ordering of the desktop's employee search. The desktop imports this module (frmMain.LoadPage) but
''' calls none of its members, so it holds none.
''' </summary>
Public Module SearchOrderingFunctions
End Module
