Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Xml


Public Class VerifyAnalysis
    Private Shared mstrFormat As String = ""
    Private Shared mstrCOAURL As String = ""
    Private Shared mstrGLSetupURL As String = ""
    Private Shared mstrProjectsURL As String = ""

    Private Shared mstrUser As String = ""
    Private Shared mstrPass As String = ""
    Private Shared mstrDomain As String = ""
    ''' <summary>
    ''' Initialise the connection to the Dynamics NAV Analysis display codes
    ''' and some other parameters
    ''' </summary>
    ''' <param name="strURLsAndFormat">  Format string: "ANALYSIS_MAPPING=!1,!2,!3,!4,!5,!6,!7,!8/NavGLSetupURL=URL1/NavCOAURL=URL1/NavProjectsURL=URL1"
    ''' where !1. to !8. is a placeholder Analysis number (!1 referring to the first analysiss)
    ''' NavGLSetupURL is the URL to get to the Analysis set-up data
    ''' NavCOAURL is the URL to get to the Chart Of account set-up data to enable GL long code to text conversions
    ''' NavProjectsURL is the URL to get to the Project Coding data for the upcoming Project
    ''' </param>
    ''' <param name="strUser">  User name to connect to Dynamics NAV OData web service </param>
    ''' <param name="strPass">  Password required to connect to Dynamics NAV OData web service </param>
    ''' <param name="strDomain">  Domain of the Dynamics NAV OData web service </param>
    ''' <returns>  The function always returns True. </returns>
    ''' <remarks></remarks>
    Public Function Initialise(ByVal strURLsAndFormat As String, ByVal strUser As String, ByVal strPass As String, ByVal strDomain As String) As Boolean
        mstrFormat = DrarovikXML.gfncGetArgument(strURLsAndFormat, "ANALYSIS_MAPPING")
        mstrGLSetupURL = DrarovikXML.gfncGetArgument(strURLsAndFormat, "NavGLSetupURL")
        mstrCOAURL = DrarovikXML.gfncGetArgument(strURLsAndFormat, "NavCOAURL")
        mstrProjectsURL = DrarovikXML.gfncGetArgument(strURLsAndFormat, "NavProjectsURL")
        ' Only the set-up and projects URLs are converted to OData form; the chart of accounts URL
        ' is handed to ChartofAccounts unchanged.
        mstrGLSetupURL = fncRegRep(mstrGLSetupURL)
        mstrProjectsURL = fncRegRep(mstrProjectsURL)
        ' These fields are Shared, so the last Initialise call sets the values every instance
        ' uses.
        mstrUser = strUser
        mstrPass = strPass
        mstrDomain = strDomain
        Return True
    End Function

    ''' <summary>
    ''' Change the Dynamics NAV ports from 9047 to 9048 for OData feeds
    ''' Change the Dynamics NAV web service identifier from 'Web Service' to 'OData'
    ''' </summary>
    ''' <param name="strIn"> Dynamics NAV ordinary web ervice URL </param>
    ''' <returns>  The Dynamics NAV OData service feed cunterpart URL </returns>
    ''' <remarks></remarks>
    Public Shared Function fncRegRep(ByVal strIn As String)
        strIn = Regex.Replace(strIn, "9047", "9048")
        strIn = Regex.Replace(strIn, "WS", "OData")
        strIn = Regex.Replace(strIn, "Page/", "")
        Dim lngCounter As Integer = 0
        Dim strOut As String = ""
        Dim strArr() As String = strIn.Split("/"c)
        For Each Part In strArr
            If lngCounter <> 5 And lngCounter <> 0 Then strOut &= Part & "/"
            If lngCounter = 0 Then strOut &= Part & "/"
            If lngCounter = 5 Then strOut &= "Company" & "('" & Part & "')" & "/"
            lngCounter += 1
        Next
        ' Drops the "/" left after the last segment.
        strIn = strOut.Remove(strOut.Length - 1, 1)
        Return strIn
    End Function

    Public Function GetDescription(ByVal strGLCode As String)
        Return CStr(fncLookupData(strGLCode, mstrFormat))
    End Function

    ''' <summary>
    ''' Pulls the dimension value data from the Dynamics NAV projects feed
    ''' </summary>
    ''' <returns> the property nodes of each entry returned by Dynamics NAV </returns>
    ''' <remarks></remarks>
    Private Shared Function getDimData()
        Dim Data As List(Of XmlNode)
        Dim strURL As String = mstrProjectsURL
        Dim myNWCredential As New Net.NetworkCredential
        Dim request As WebRequest = WebRequest.Create(strURL)
        myNWCredential.Domain = mstrDomain
        myNWCredential.UserName = mstrUser
        myNWCredential.Password = mstrPass
        request.Credentials = myNWCredential
        request.PreAuthenticate = True

        Dim Result As String = ""

        Using sr As New StreamReader(request.GetResponse().GetResponseStream())
            While Not sr.EndOfStream
                Result &= sr.ReadLine()
            End While
        End Using

        Dim XDoc As New XmlDocument
        XDoc.XmlResolver = Nothing

        XDoc.LoadXml(Result)
        Data = New List(Of XmlNode)

        ' FirstChild is taken to be the XML declaration, so its next sibling is the feed element
        ' holding the entries.
        For Each XNode As XmlNode In XDoc.FirstChild.NextSibling.ChildNodes
            If XNode.LocalName.Contains("entry") = True Or XNode.LocalName.Contains("Entry") = True Then
                ' Assumes each entry's last child is the content element and that element's last
                ' child holds the properties.
                Data.Add(XNode.LastChild.LastChild)
            End If
        Next
        Return Data
    End Function

    Private Shared Function getShortDims()
        Dim Data As List(Of XmlNode)
        Dim strURL As String = mstrGLSetupURL
        Dim myNWCredential As New Net.NetworkCredential
        Dim request As WebRequest = WebRequest.Create(strURL)
        myNWCredential.Domain = mstrDomain
        myNWCredential.UserName = mstrUser
        myNWCredential.Password = mstrPass
        request.Credentials = myNWCredential
        request.PreAuthenticate = True
        Dim Result As String = ""

        Using sr As New StreamReader(request.GetResponse().GetResponseStream())
            While Not sr.EndOfStream
                Result &= sr.ReadLine()
            End While
        End Using

        Dim XDoc As New XmlDocument
        XDoc.XmlResolver = Nothing
        XDoc.LoadXml(Result)

        Data = New List(Of XmlNode)

        'XDoc is now loaded with the data returned from the service reference
        'Check Data here for result required
        Dim NodeList As XmlNodeList
        ' Reads the properties of the last entry's content. The set-up feed is expected to return
        ' one record.
        NodeList = XDoc.LastChild.LastChild.LastChild.LastChild.ChildNodes
        For i As Long = 0 To NodeList.Count - 1
            ' Global dimensions are excluded. The remaining codes keep document order, and the
            ' mapping numbers index this list from zero.
            If NodeList(i).Name.Contains("Dimension") AndAlso NodeList(i).Name.Contains("_Code") AndAlso Not NodeList(i).Name.Contains("Global") Then
                Data.Add(NodeList(i))
            End If
        Next
        Return Data
    End Function

    Public Shared Function fncGetNode(ByVal node As XmlNode, ByVal name As String)
        Dim Ret As XmlNode = Nothing
        If node.HasChildNodes Then
            ' A later match overwrites an earlier one, so the last child with that name wins. The
            ' result is Nothing when none matches.
            For Each XNode As XmlNode In node
                If XNode.LocalName = name Then
                    Ret = XNode
                End If
            Next
        End If
        Return Ret
    End Function

    Public Shared Function fncLookupData(ByVal strTempGLCode As String, ByVal FormatString As String)
        ' Hyphens are accepted as segment separators as well as dots.
        strTempGLCode = Regex.Replace(strTempGLCode, "-", ".")
        ' Both feeds are fetched again on every lookup.
        Dim Shorts As List(Of XmlNode) = getShortDims()
        Dim Data As List(Of XmlNode) = getDimData()
        Dim FormatData() As String = FormatString.Split(","c)
        Dim listCounter As Integer = 0
        Dim strReturnString As String = ""
        Dim boolError As Boolean = False
        Dim GLDescription As String = ""
        Dim strCheckString As String = ""
        Dim strArr() As String = strTempGLCode.Split("."c)
        If strArr.Length > FormatData.Length Then Return "ERROR: '" + strTempGLCode + "' has more segments than the analysis mapping."
        For Each part As String In strArr
            ' Segments pair with mapping entries by position. "A" marks the account segment. Any
            ' other entry is converted to a number that indexes Shorts.
            If FormatData(listCounter).ToString <> "A" Then
                strCheckString = strReturnString
                For lngCounter = 0 To Data.Count - 1
                    ' Option Compare Text makes these comparisons case-insensitive.
                    If fncGetNode(Data(lngCounter), "Dimension_Code").innerxml = Shorts(FormatData(listCounter)).InnerXml Then
                        If fncGetNode(Data(lngCounter), "DimensionValueCode").innerxml = part Then
                            If Not boolError Then
                                strReturnString += fncGetNode(Data(lngCounter), "Dimension_Value_Name").innerxml + "."
                                Exit For
                            Else
                                strReturnString += "."
                                Exit For
                            End If
                        End If
                    End If
                Next
            Else
                Dim chartOfAccounts As New ChartofAccounts
                chartOfAccounts.Initialise(mstrCOAURL, mstrUser, mstrPass, mstrDomain)
                GLDescription = chartOfAccounts.GetDescription(part)
                If GLDescription.Length > 0 Then
                    strReturnString += GLDescription + "."
                Else
                    strReturnString = "ERROR: ACCOUNT '" + part + "' not recognised. ."
                    boolError = True
                End If
            End If
            ' An unchanged string means no dimension value matched this segment.
            If strReturnString = strCheckString Then
                If FormatData(listCounter).ToString <> "A" Then
                    boolError = True
                    ' A second unknown segment is appended to the existing error text instead of
                    ' replacing it.
                    If strReturnString.Length >= 5 AndAlso strReturnString.Substring(0, 5) = "ERROR" Then
                        strReturnString += "ERROR: " + Shorts(FormatData(listCounter)).InnerXml + " '" + part + "' not recognised. ."
                    Else
                        strReturnString = "ERROR: " + Shorts(FormatData(listCounter)).InnerXml + " '" + part + "' not recognised. ."
                    End If
                End If
            End If
            ' Error texts end in ". ." and this trims one character each pass. The final trim then
            ' leaves "...not recognised." For example, "ERROR: X 'p' not recognised. ." becomes
            ' "...recognised. " here.
            If boolError Then strReturnString = strReturnString.Remove(strReturnString.Length - 1, 1)
            listCounter += 1
        Next
        If strReturnString.Length > 0 Then
            ' Removes the trailing separator, so "Sales.North." is returned as "Sales.North".
            Return strReturnString.Remove(strReturnString.Length - 1, 1)
        Else
            Return "ERROR: no data found"
        End If
    End Function
    Public Shared Function GetAccDesc(ByVal strAcc As String)
        Dim Result As String = ""
        Using sr As New StreamReader("C:/MELVEVEL NAV/Accounts.xml")
            While Not sr.EndOfStream
                Result &= sr.ReadLine()
            End While
        End Using
        Dim XDoc As New XmlDocument
        XDoc.XmlResolver = Nothing
        XDoc.LoadXml(Result)
        Dim nsmgr As New XmlNamespaceManager(XDoc.NameTable)
        nsmgr.AddNamespace("m", "http://schemas.microsoft.com/ado/2007/08/dataservices/metadata")
        nsmgr.AddNamespace("d", "http://schemas.microsoft.com/ado/2007/08/dataservices")
        Result = ""
        Dim NodeList As XmlNodeList
        ' Each account record is the m:properties element of an OData entry.
        NodeList = XDoc.SelectNodes("//m:properties", nsmgr)
        For i As Long = 0 To NodeList.Count - 1
            If NodeList(i).FirstChild.InnerXml = strAcc Then
                ' Takes the i-th Name in the whole document, which assumes exactly one Name per
                ' entry in the same order. A later matching record overwrites an earlier one.
                Result = NodeList(i).SelectNodes("//d:Name", nsmgr)(i).InnerText
            End If
        Next
        Return Result
    End Function
End Class
