Namespace Infragistics.Win.UltraWinGrid
    Friend Class Placeholder
    End Class
End Namespace
