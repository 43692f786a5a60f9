' Stand-in for the Infragistics.Win.UltraWinGrid.ExcelExport assembly: writes a grid's visible
' columns and data rows to a workbook file (Excel XML spreadsheet), raising the column, cell
' and summary row events the callers handle.
Imports System.ComponentModel
Imports Infragistics.Excel
Imports Infragistics.Win.UltraWinGrid

Namespace Infragistics.Win.UltraWinGrid.ExcelExport

    Public Class InitializeColumnEventArgs
        Inherits EventArgs
        Public ReadOnly Property Column As UltraGridColumn
        Public ReadOnly Property FrameworkFormatStr As String
        Public Property ExcelFormatStr As String

        Public Sub New(ByVal column As UltraGridColumn)
            Me.Column = column
            FrameworkFormatStr = column.Format
            ExcelFormatStr = column.Format
        End Sub
    End Class

    Public Class CellExportingEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property GridColumn As UltraGridColumn
        Public ReadOnly Property GridRow As UltraGridRow
        Public Property Value As Object

        Public Sub New(ByVal row As UltraGridRow, ByVal column As UltraGridColumn, ByVal value As Object)
            GridRow = row
            GridColumn = column
            Me.Value = value
        End Sub
    End Class

    Public Class SummaryRowExportingEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property GridRow As UltraGridRow

        Public Sub New(ByVal row As UltraGridRow)
            GridRow = row
        End Sub
    End Class

    Public Class UltraGridExcelExporter
        Inherits Component

        Public Event InitializeColumn As EventHandler(Of InitializeColumnEventArgs)
        Public Event CellExporting As EventHandler(Of CellExportingEventArgs)
        ''' <summary>
        ''' SummaryRowExporting is never raised by this stub; the Infragistics exporter raises it
        ''' for each summary row it writes.
        ''' </summary>
        Public Event SummaryRowExporting As EventHandler(Of SummaryRowExportingEventArgs)

        ' The grid's visible columns in their shown order, headers first, one row per data row.
        Public Function Export(ByVal grid As UltraGrid, ByVal fileName As String) As Workbook
            Dim book As New Workbook
            Dim sheet As New Worksheet(If(String.IsNullOrEmpty(grid.Text), "Sheet1", grid.Text))
            book.Worksheets.Add(sheet)
            ' Only band 0's columns and rows are written here, whereas the Infragistics exporter
            ' also exports child bands.
            Dim cols As List(Of UltraGridColumn) = grid.DisplayLayout.Bands(0).Columns.Where(Function(c) Not c.Hidden).OrderBy(Function(c) c.Header.VisiblePosition).ToList()
            For i As Integer = 0 To cols.Count - 1
                ' An ExcelFormatStr set by a handler is dropped here; the Infragistics exporter
                ' applies it as the column's Excel number format.
                RaiseEvent InitializeColumn(Me, New InitializeColumnEventArgs(cols(i)))
                sheet.SetValue(0, i, cols(i).Header.Caption)
            Next
            Dim r As Integer = 1
            For Each row As UltraGridRow In grid.Rows
                If row.Hidden Then Continue For
                For i As Integer = 0 To cols.Count - 1
                    Dim e As New CellExportingEventArgs(row, cols(i), row.GetCellValue(cols(i)))
                    RaiseEvent CellExporting(Me, e)
                    If Not e.Cancel Then sheet.SetValue(r, i, e.Value)
                Next
                r += 1
            Next
            book.Save(fileName)
            Return book
        End Function
    End Class

End Namespace
