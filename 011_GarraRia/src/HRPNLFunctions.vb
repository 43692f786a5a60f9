Option Strict Off
Option Explicit On

''' <summary>Personnel (PNL) helpers shared by the modules.</summary>
Public Module HRPNLFunctions

    ''' <summary>Fills a list with the scale points (PNLSCALE) of a salary grade.</summary>
    Public Sub gsubPopulateScalesDDL(ByVal ctlList As ListControl, ByVal strGradeId As String)
        HRFieldFunctions.gsubPopulateDDL(ctlList, "PNLSCALE", "GRADE_ID = '" & Replace(Trim(strGradeId), "'", "''") & "'", True, False)
    End Sub

End Module
