' Fills the DfE programme combo from PNLFEWDFEPROG rows for the current variation, sorted by
' description, and builds DfeByIndex to map a combo position back to its CODE_ID.
Imports ADODB

Partial Public Class frmPersonFewMaintenance
    Inherits System.Windows.Forms.Form

    Private Sub BindDfe()
        Try
            Dim objRsDfe As ADODB.Recordset
            Dim strSQLDfe As String


            ' Single quotes in mstrVariationId are doubled so the value stays inside the SQL
            ' literal.
            strSQLDfe = "SELECT * FROM PNLFEWDFEPROG WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"

            DfeByIndex = New Dictionary(Of Integer, String)
            If gfncEnquiryRecordSet(strSQLDfe, objRsDfe, "") Then
                ' i tracks the combo position of each added item; key -1 matches SelectedIndex -1,
                ' meaning nothing chosen.
                Dim i As Integer = -1
                DfeByIndex.Add(i, "")
                i = i + 1
                cmbDfEProgramme.Items.Add("")
                i = i + 1
                ' The first row lands at combo index 1, after the blank at 0, so DfeByIndex(1)
                ' holds its CODE_ID.
                objRsDfe.MoveFirst()
                cmbDfEProgramme.Items.Add(gfncGetValue(objRsDfe.Fields("DESCRIPTION"), "").ToString)
                DfeByIndex.Add(i, gfncGetValue(objRsDfe.Fields("CODE_ID"), "").ToString)
                i = i + 1
                objRsDfe.MoveNext()

                Do Until objRsDfe.EOF
                    cmbDfEProgramme.Items.Add(gfncGetValue(objRsDfe.Fields("DESCRIPTION"), "").ToString)
                    DfeByIndex.Add(i, gfncGetValue(objRsDfe.Fields("CODE_ID"), "").ToString)
                    i = i + 1
                    objRsDfe.MoveNext()
                Loop
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
