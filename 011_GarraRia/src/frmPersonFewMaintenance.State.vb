Partial Public Class frmPersonFewMaintenance
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Component overrides dispose to clean up the
    'component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are disposed only on an explicit Dispose, not during
            ' finalization.
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            ' Runs in Finally so the base form still releases its resources even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

#End Region

    Private mstrMode As String = ""
    Private mstrEntity As String = ""
    Private mstrSeqId As String = ""
    Private mstrVariationId As String = ""
    Private mstrEmpId As String = ""
    Private fewRecordExist As Boolean = False

    ''' <summary>
    ''' Created here so the list is never Nothing before any selection is made.
    ''' </summary>
    Private SelectedDfe As System.ComponentModel.BindingList(Of DfeProgrameValue) = New System.ComponentModel.BindingList(Of DfeProgrameValue)

End Class
