Option Strict Off
Option Explicit On

Imports System.Data.Common

''' <summary>
''' Runs a prepared command ("?" markers with their parameters in order) on the HR connection,
''' through ADODB like every other data helper.
''' </summary>
Public Class DBOperations

    Public Shared Function [Select](ByVal cmdSelect As DbCommand) As DataTable
        Dim rsData As ADODB.Recordset = HRDataFunctions.gfncExecute(cmdSelect.CommandText, "", fncValues(cmdSelect))
        Try
            Return HRDataFunctions.gfncRecordSetToDataTable(rsData)
        Finally
            HRDataFunctions.gsubCloseRecordSet(rsData)
        End Try
    End Function

    Public Shared Sub Update(ByVal cmdUpdate As DbCommand)
        HRDataFunctions.gfncExecute(cmdUpdate.CommandText, "", fncValues(cmdUpdate))
    End Sub

    Public Shared Sub Delete(ByVal cmdDelete As DbCommand)
        HRDataFunctions.gfncExecute(cmdDelete.CommandText, "", fncValues(cmdDelete))
    End Sub

    Private Shared Function fncValues(ByVal cmdData As DbCommand) As Object()
        Return cmdData.Parameters.Cast(Of DbParameter).Select(Function(p) p.Value).ToArray
    End Function

End Class
