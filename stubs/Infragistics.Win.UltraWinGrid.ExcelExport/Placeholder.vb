Namespace Infragistics.Win.UltraWinGrid.ExcelExport
    Friend Class Placeholder
    End Class
End Namespace
