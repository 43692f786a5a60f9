Namespace Infragistics.Win.UltraWinSchedule
    Friend Class Placeholder
    End Class
End Namespace
