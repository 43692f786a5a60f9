Namespace Infragistics.Win.UltraWinTree
    Friend Class Placeholder
    End Class
End Namespace
