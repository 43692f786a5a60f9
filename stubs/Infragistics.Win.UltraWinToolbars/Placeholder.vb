Namespace Infragistics.Win.UltraWinToolbars
    Friend Class Placeholder
    End Class
End Namespace
