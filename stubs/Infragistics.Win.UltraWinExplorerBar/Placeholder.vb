Namespace Infragistics.Win.UltraWinExplorerBar
    Friend Class Placeholder
    End Class
End Namespace
