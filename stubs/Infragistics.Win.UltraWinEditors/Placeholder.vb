Namespace Infragistics.Win.UltraWinEditors
    Friend Class Placeholder
    End Class
End Namespace
