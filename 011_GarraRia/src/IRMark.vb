' Reads an XML message file, refuses it if it is missing, empty or already carries an IR mark, and
' writes a copy with a computed mark added. WriteIRMark does the file checks and user messages,
' returning -1 on any refusal and 0 once the output is written. It passes the text to
' IRMarkFactory.IRMarkGGDoc, which parses it and finds the Body, IRheader and IRmark elements with
' GetNode. It then hashes the Body's XML with SHA-1, encodes the hash as base64 and inserts it as
' a new IRmark element inside IRheader.
Imports System.Xml
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Module IRMark
    Public Const XML_IRMARK_NODE_PATH As String = "/GovTalkMessage/Body/IRenvelope/IRheader/IRmark"

    Public Function WriteIRMark(ByVal File_to_Input As String, ByVal File_to_Output As String) As Integer
        Dim strIrMarkToAdd As String = "P453.xml"
        Dim strFile_to_Output As String = "P453-1.xml"


        If (File_to_Input = "") Or (File_to_Output = "") Then
            MsgBox("Must provide a file to be converted and a file to output to!")
            Return -1
        Else
            strIrMarkToAdd = File_to_Input
            strFile_to_Output = File_to_Output

            If File.Exists(strIrMarkToAdd) = False Then
                MsgBox("Input file doesn't exists")
                Return -1
            End If

            Dim szSR As New StreamReader(strIrMarkToAdd)
            Dim strXml As String
            Dim strStatus As String
            strXml = szSR.ReadToEnd
            szSR.Close()

            If strXml = "" Then
                MsgBox("File is empty")
                Return -1
            End If

            ' Any non-blank result from gfncGetArgument for "IRMark" counts as an existing mark
            ' and stops the run before any output is written.
            strStatus = Trim(gfncGetArgument(strXml, "IRMark"))
            If strStatus <> "" Then
                MsgBox("The nominated file already has an IR Mark included.")
                Return -1
            End If


            Dim frmy As New IRMarkFactory()

            Dim strMarked As String = frmy.IRMarkGGDoc(strXml)
            ' The output receives the whole re-serialized document, not just the mark.
            Dim szSW As New StreamWriter(strFile_to_Output)
            szSW.Write(strMarked)
            szSW.Close()

            Return 0
        End If
    End Function

    Public Class IRMarkFactory

        ''' <summary>
        ''' The SHA-1 digest is always 20 bytes, so the base64 mark is always 28 characters long.
        ''' </summary>
        Private Function IRMarkString(ByVal sValue As String) As String
            Dim utf8EncodedData As Byte() = Encoding.UTF8.GetBytes(sValue)
            Dim sha1Hash As New SHA1Managed()
            Return Convert.ToBase64String(sha1Hash.ComputeHash(utf8EncodedData))
        End Function

        Public Function IRMarkGGDoc(ByVal sDocXML As String) As String
            Dim myDoc As New XmlDocument
            ' With no resolver, external resources referenced by the document are not fetched
            ' while it is parsed.
            myDoc.XmlResolver = Nothing
            myDoc.LoadXml(sDocXML)


            Dim myBody As XmlNode = GetNode("Body", myDoc)
            Dim myIRHeader As XmlNode = GetNode("IRheader", myDoc)
            Dim myIRMark As XmlNode = GetNode("IRmark", myDoc)

            ' If an IRmark element already exists, or there is no Body, the document is returned
            ' re-serialized but otherwise unchanged.
            If (myBody IsNot Nothing) And (myIRMark Is Nothing) Then
                Dim myIRMarkCalcDoc As New XmlDocument
                ' Body is reloaded as a standalone document, so the hashed text is that element
                ' alone, serialized outside the rest of the message.
                myIRMarkCalcDoc.LoadXml(myBody.OuterXml)
                Dim sCalculatedIRMark As String = IRMarkString(myIRMarkCalcDoc.InnerXml)

                ' An IRheader element is required here, and the new element takes its namespace.
                myIRMark = myDoc.CreateNode(XmlNodeType.Element, "IRmark", myIRHeader.NamespaceURI)
                myIRMark.InnerText = sCalculatedIRMark
                Dim myIrMarkTypeAttribute As XmlAttribute = myDoc.CreateAttribute("Type")
                myIrMarkTypeAttribute.InnerText = "generic"
                myIRMark.Attributes.Append(myIrMarkTypeAttribute)
                ' Placing it before the last child makes IRmark the second-to-last child of
                ' IRheader.
                myIRHeader.InsertBefore(myIRMark, myIRHeader.LastChild)
            End If
            Return myDoc.OuterXml
        End Function

        ''' <summary>
        ''' Searches depth-first in document order and returns the first node whose qualified name,
        ''' prefix included, equals sName; the start node itself is checked first, and Nothing is
        ''' returned if nothing matches.
        ''' </summary>
        Public Function GetNode(ByVal sName As String, ByVal oParentNode As XmlNode) As XmlNode
            If (oParentNode.Name = sName) Then
                Return oParentNode
            End If

            If (oParentNode.HasChildNodes) Then
                For Each oNode As XmlNode In oParentNode.ChildNodes
                    If (oNode.Name = sName) Then
                        Return oNode
                    End If
                    Dim oResult As XmlNode = GetNode(sName, oNode)
                    If oResult IsNot Nothing Then
                        Return oResult
                    End If
                Next
                Return Nothing
            End If
            Return Nothing
        End Function
    End Class
End Module
