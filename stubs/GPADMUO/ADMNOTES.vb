' Stand-in for the VB6 update class of the SQL notes (entity ADMNOTES, data vault Class ADMNOTES, so
' gfncOpenClass creates GPADMUO.ADMNOTES): a note's title and text, kept in ADMNOTE by its SEQ_ID
' (the note ids that the core's gfncNotes draws).
Imports System.Runtime.InteropServices

Namespace GPADMUO

    <ComVisible(True), ProgId("GPADMUO.ADMNOTES")>
    Public Class ADMNOTES
        Inherits UpdateObject

        Public Function GetNoteText(ByVal strNoteId As String) As String
            Return Scalar("", "SELECT NOTE_TEXT FROM ADMNOTE WHERE SEQ_ID = @S", "@S", Trim(strNoteId))
        End Function

        Public Function GetNoteTitle(ByVal strNoteId As String) As String
            Return Scalar("", "SELECT TITLE_TEXT FROM ADMNOTE WHERE SEQ_ID = @S", "@S", Trim(strNoteId))
        End Function

        Public Function UpdateNoteText(ByVal strNoteId As String, ByVal strText As String) As Boolean
            WriteRow("ADMNOTE", New Dictionary(Of String, Object) From {{"SEQ_ID", Trim(strNoteId)}}, New Dictionary(Of String, String) From {{"NOTE_TEXT", strText}})
            Return True
        End Function

        Public Function UpdateNoteTitle(ByVal strNoteId As String, ByVal strTitle As String) As Boolean
            WriteRow("ADMNOTE", New Dictionary(Of String, Object) From {{"SEQ_ID", Trim(strNoteId)}}, New Dictionary(Of String, String) From {{"TITLE_TEXT", strTitle}})
            Return True
        End Function

    End Class

End Namespace
