Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents UltraExplorerBarContainerControl1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
End Class
