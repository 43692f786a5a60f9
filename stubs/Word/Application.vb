' Stand-in for Microsoft Word's automation object (ProgId Word.Application), with the members the
' desktop calls: documents typed into through the selection, a mail merge over a CSV data source,
' saving as text and showing the active document in a plain window.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Windows.Forms

Namespace Word

    <ComVisible(True), ProgId("Word.Application")>
    Public Class Application
        Public ReadOnly Property Documents As New Documents(Me)
        Public ReadOnly Property Options As New Options
        Public Property ScreenUpdating As Boolean = True
        Private mVisible As Boolean
        Private mWindow As Form

        Public ReadOnly Property ActiveDocument As Document
            Get
                ' With no document open this gives Nothing, so Selection then throws a
                ' NullReferenceException; Word raises an error instead.
                Return Documents.Active
            End Get
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                Return ActiveDocument.Selection
            End Get
        End Property

        ''' <summary>Showing Word shows the active document's text in a window.</summary>
        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value
                ' In Word, Visible shows Word's own window; this stub instead opens a read-only
                ' text box holding the active document's plain text.
                If value Then Activate()
            End Set
        End Property

        Public Sub Activate()
            If mWindow Is Nothing OrElse mWindow.IsDisposed Then
                mWindow = New Form With {.Text = "Document - Word", .Size = New Drawing.Size(600, 400)}
                mWindow.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Both})
                mWindow.Show()
            End If
            mWindow.Controls(0).Text = If(Documents.Active Is Nothing, "", Documents.Active.Text)
            mWindow.Activate()
        End Sub

        ''' <summary>
        ''' The saveChanges argument is ignored and open documents are dropped unsaved, whereas Word
        ''' saves, discards or prompts according to it.
        ''' </summary>
        Public Sub Quit(Optional saveChanges As Object = Nothing)
            If mWindow IsNot Nothing Then mWindow.Close()
            Documents.Clear()
        End Sub
    End Class

    Public Class Options
        Public Property Pagination As Boolean = True
    End Class

    Public Class Documents
        Private ReadOnly mApp As Application
        Private ReadOnly mList As New List(Of Document)

        Friend Sub New(app As Application)
            mApp = app
        End Sub

        Public Function Add() As Document
            Dim doc As New Document(mApp)
            mList.Add(doc)
            Return doc
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Friend ReadOnly Property Active As Document
            Get
                Return If(mList.Count = 0, Nothing, mList(mList.Count - 1))
            End Get
        End Property

        Friend Sub Remove(doc As Document)
            mList.Remove(doc)
        End Sub

        Friend Sub Clear()
            mList.Clear()
        End Sub
    End Class

    Public Class Document
        Friend ReadOnly Content As New StringBuilder
        Public ReadOnly Property Application As Application
        Public ReadOnly Property Selection As Selection
        Public ReadOnly Property MailMerge As MailMerge

        Friend Sub New(app As Application)
            Application = app
            Selection = New Selection(Me)
            MailMerge = New MailMerge(Me)
        End Sub

        Public ReadOnly Property Text As String
            Get
                Return Content.ToString()
            End Get
        End Property

        ''' <summary>
        ''' This always writes plain text, whereas Word saves in its document format unless a
        ''' FileFormat argument says otherwise.
        ''' </summary>
        Public Sub SaveAs(fileName As Object)
            File.WriteAllText(CStr(fileName), Text)
        End Sub

        Public Sub Close(Optional saveChanges As Object = Nothing)
            Application.Documents.Remove(Me)
        End Sub
    End Class

    Public Class Selection
        Private ReadOnly mDoc As Document
        Public ReadOnly Property ParagraphFormat As New ParagraphFormat

        Friend Sub New(doc As Document)
            mDoc = doc
        End Sub

        Public Sub TypeText(text As String)
            mDoc.Content.Append(text)
        End Sub

        Public Sub TypeParagraph()
            mDoc.Content.Append(vbCrLf)
        End Sub

        ''' <summary>Types the current date in a Word date format (D, Y and M pictures).</summary>
        Public Sub InsertDateTime(Optional dateTimeFormat As String = "dd/MM/yyyy")
            mDoc.Content.Append(Date.Now.ToString(dateTimeFormat.Replace("D", "d").Replace("Y", "y")))
        End Sub
    End Class

    Public Class ParagraphFormat
        ''' <summary>0 left, 1 centre, 2 right.</summary>
        Public Property Alignment As Integer
    End Class

    ''' <summary>
    ''' A form-letter merge: Execute adds a document holding, for each record of the CSV data source
    ''' (first line the field names), the main document followed by the record's fields.
    ''' </summary>
    Public Class MailMerge
        Private ReadOnly mDoc As Document
        Private mSource As String
        Public Property MainDocumentType As Integer

        Friend Sub New(doc As Document)
            mDoc = doc
        End Sub

        Public Sub OpenDataSource(Name As String, Optional SQLStatement As String = "")
            If Not File.Exists(Name) Then Throw New FileNotFoundException("The data source could not be opened.", Name)
            mSource = Name
        End Sub

        ''' <summary>
        ''' Pause is ignored and no merge fields are filled: Word replaces fields in the main
        ''' document, while this stub appends name: value lines.
        ''' </summary>
        Public Sub Execute(Optional Pause As Boolean = False)
            If mSource Is Nothing Then Throw New InvalidOperationException("No data source is open.")
            Dim lines As String() = File.ReadAllLines(mSource)
            Dim fields As String() = If(lines.Length > 0, lines(0).Split(","c), New String() {})
            Dim merged As Document = mDoc.Application.Documents.Add()
            For i As Integer = 1 To lines.Length - 1
                merged.Content.Append(mDoc.Text)
                Dim values As String() = lines(i).Split(","c)
                For f As Integer = 0 To Math.Min(fields.Length, values.Length) - 1
                    merged.Content.Append(fields(f) & ": " & values(f) & vbCrLf)
                Next
                If i < lines.Length - 1 Then merged.Content.Append(vbFormFeed)
            Next
        End Sub
    End Class

End Namespace
