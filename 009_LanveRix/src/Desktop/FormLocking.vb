Namespace Desktop.Forms

    ''' <summary>
    ''' How a launched form is locked. The grid options keep it as its numeric text
    ''' (maintFormLocking), so the values must stay as they are.
    ''' </summary>
    Public Enum FormLocking
        None = 0
        HRRecordAndEmployee = 1
        FormAndCompany = 2
        EntityAndSeqId = 3
    End Enum

End Namespace
