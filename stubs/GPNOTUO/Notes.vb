' Stand-in for the VB6 update class of notes (entity NOTES, data vault Class Notes, so
' gfncOpenClass creates GPNOTUO.Notes): the text and title of a note, one ADMNOTE row keyed by SEQ_ID.
Imports System.Runtime.InteropServices

Namespace GPNOTUO

    <ComVisible(True), ProgId("GPNOTUO.Notes")>
    Public Class Notes
        Inherits UpdateObject

        ''' <summary>The note's text; "" when it is not on file.</summary>
        Public Function GetNoteText(ByVal strNoteId As String) As String
            Return Scalar("", "SELECT NOTE_TEXT FROM ADMNOTE WHERE SEQ_ID = @N", "@N", UCase(Trim(strNoteId)))
        End Function

        ''' <summary>The note's title; "" when it is not on file.</summary>
        Public Function GetNoteTitle(ByVal strNoteId As String) As String
            Return Scalar("", "SELECT TITLE_TEXT FROM ADMNOTE WHERE SEQ_ID = @N", "@N", UCase(Trim(strNoteId)))
        End Function

        ''' <summary>Saves the note's text, adding the note when it is not on file.</summary>
        Public Function UpdateNoteText(ByVal strNoteId As String, ByVal strNoteText As String) As Boolean
            strNoteId = UCase(Trim(strNoteId))
            If strNoteId = "" Then Return False
            WriteRow("ADMNOTE", New Dictionary(Of String, Object) From {{"SEQ_ID", strNoteId}}, New Dictionary(Of String, String) From {{"NOTE_TEXT", If(strNoteText, "")}})
            Return True
        End Function

    End Class

End Namespace
