''' <summary>
''' Data holder with string properties only: ids, description, diary date and time, type and
''' subtype, absence start and end. Nothing is trimmed or parsed.
''' </summary>
Public Class SourceDate

    Public Property emp_id As String

    Public Property seq_id As String

    Public Property knownas As String

    Public Property description As String

    Public Property diary_date As String

    Public Property diary_time As String

    Public Property type_id As String

    Public Property sub_type_id As String

    Public Property abs_start_date As String

    Public Property abs_start_time As String

    Public Property abs_end_date As String

    Public Property abs_end_time As String

End Class
