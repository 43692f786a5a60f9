Option Strict Off
Option Explicit On

Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRGlobalData
Imports Infragistics.Win.UltraWinExplorerBar
Imports GarraRia

Partial Public Class frmAccidentRecord
    Inherits GarraRia.frmDrarovikMaint


    'DATA VARIABLES

#Region "Saving routines"

    ''' <summary>
    ''' A failed validation exits without setting the result, so False is returned and nothing is
    ''' sent.
    ''' </summary>
    Public Overrides Function SaveRecord() As Boolean
        'Save the record making sure that everything validates first
            
        'Create the string to pass to the server
        If Mode = "I" Then mstrData = ""
        ' In amend mode mstrData is not cleared, so these arguments are added to what it already
        ' holds.
        gsubAddArgument(mstrData, "MODE", Mode)
        gsubAddArgument(mstrData, "ERRORS", "Y")
            
        'Validate if amend
        If Mode = "A" Then
            'Validate user input tier first
            If ValidRecord() = False Then Exit Function
            'Amend the record
            AmendRecord()
        End If
        If Mode = "I" Then
            'Validate user input tier first
            If ValidRecord() = False Then Exit Function
            'Find a new ID
            NewRecord()
        End If
            
        ' SEQ_ID and ERROR are read back from mstrData, so the server's reply arrives in that
        ' string.
        If UpdateClass.Transaction(mstrData) Then
            KeyValue = gfncGetArgument(mstrData, "SEQ_ID")
            SaveRecord = True
        Else
            'Error updating
            gsubError(gfncGetArgument(mstrData, "ERROR"), True)
            SaveRecord = False
        End If

    End Function

#End Region

End Class
