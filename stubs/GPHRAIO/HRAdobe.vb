' Stand-in for the VB6 integration class of Adobe PDF forms (entity HRADOBE, data vault Class
' HRAdobe, so gfncOpenClass creates GPHRAIO.HRAdobe), which Accident Recording uses to fill the
' RIDDOR forms F2508 and F2508A: gfncGetPDFDoc copies the form template to the temp folder, and
' each gfncOutputSinglePDFField sets one text field of that copy by name and writes it.
Imports System.IO
Imports System.Runtime.InteropServices
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO

Namespace GPHRAIO

    <ComVisible(True), ProgId("GPHRAIO.HRAdobe")>
    Public Class HRAdobe

        Public Function OpenObject(environment As Object) As Boolean
            Return environment IsNot Nothing
        End Function

        ''' <summary>
        ''' Copies the form template to the temp folder; objDoc is then that copy's path. False when
        ''' the template is missing or holds no form. The title is the document's.
        ''' </summary>
        Public Function gfncGetPDFDoc(ByRef objDoc As Object, ByVal strTemplate As String, ByVal strTitle As String) As Boolean
            ' Read as it is opened (under Mono a Windows path resolves on open, not in File.Exists).
            Dim bytes As Byte()
            Try
                bytes = File.ReadAllBytes(strTemplate)
            Catch ex As IOException
                Return False
            End Try
            Dim strOutput = Path.Combine(Path.GetTempPath(), Path.GetFileName(strTemplate))
            Using doc = PdfReader.Open(New MemoryStream(bytes), PdfDocumentOpenMode.Modify)
                If doc.AcroForm Is Nothing Then Return False
                doc.AcroForm.Elements.SetBoolean("/NeedAppearances", True)
                doc.Info.Title = strTitle
                doc.Save(strOutput)
            End Using
            objDoc = strOutput
            Return True
        End Function

        ''' <summary>Sets the text field of that name in the filled copy (none: False) and writes it.</summary>
        Public Function gfncOutputSinglePDFField(ByVal objDoc As Object, ByVal strField As String, ByVal strValue As String) As Boolean
            Using doc = PdfReader.Open(New MemoryStream(File.ReadAllBytes(CStr(objDoc))), PdfDocumentOpenMode.Modify)
                Dim field = FindField(doc.AcroForm.Elements.GetArray("/Fields"), strField)
                If field Is Nothing OrElse field.Elements.GetName("/FT") <> "/Tx" Then Return False
                field.Elements.SetString("/V", If(strValue, ""))
                doc.Save(CStr(objDoc))
            End Using
            Return True
        End Function

        ''' <summary>The field dictionary of that name among the fields and their kids; Nothing when absent.</summary>
        Private Shared Function FindField(fields As PdfArray, strName As String) As PdfDictionary
            If fields Is Nothing Then Return Nothing
            For i = 0 To fields.Elements.Count - 1
                Dim field = fields.Elements.GetDictionary(i)
                If field Is Nothing Then Continue For
                If field.Elements.GetString("/T") = strName Then Return field
                Dim kid = FindField(field.Elements.GetArray("/Kids"), strName)
                If kid IsNot Nothing Then Return kid
            Next
            Return Nothing
        End Function

    End Class

End Namespace
