Namespace Infragistics.Win.UltraWinTabControl
    Friend Class Placeholder
    End Class
End Namespace
