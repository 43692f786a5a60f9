Imports Janus.Windows
Imports System.IO
Imports System.Xml
Imports GarraRia.HRGlobalFunctions
Module JSDesktopV1
    Public Function gfncBuildMenu(ByRef objMenu As Janus.Windows.ButtonBar.ButtonBar, ByRef strXML As String, Optional ByVal strGroupName As String = "", Optional ByVal bolSort As Boolean = False, Optional ByRef arrExcluded() As String = Nothing) As Boolean
        ' Purpose : This function recieves an XML string formatted recordset and constr
        '           the menu from the records in that recordset.
        '
        ' Inputs  : objMenu     A button bar control (Janus.Windows.ButtonBar.ButtonBar)
        '           strXML      A string that contains xml
        '           strGroupName (Optional) The name of the menu. When it is given,
        '               it is used as the key and the text of a single group, and
        '               the items are taken from the XML_DATA part of the string.
        '           bolsort (Optional) Determines whether to sort the items
        '               while constructing the menu. If True then the items will be
        '               sorted by their text.
        '
        ' Returns : False   if an error occurs.
        '
        ' Guidelines:
        '           The group deductions are made seperate from the queries
        '               deduction, so that the constructor will not loop among
        '               groups and queries.
        If strXML = "" Then
            Return False
        End If
        objMenu.Groups.Clear()

        Dim objGroup As New ButtonBar.ButtonBarGroup   ' group object
        Dim objItem As New ButtonBar.ButtonBarItem     ' button object
        Dim strAttribute As String
        Dim strXMLGroups As String
        Dim strXMLItems As String
        Dim objItemBase As Object
        Dim tmpString As String

        Dim strGroupCode As String = ""
        Dim strGroupText As String = ""
        Dim strQueryCode As String = ""
        Dim strQueryName As String = ""
        Dim strResourcePath As String
        Dim bolIncluded As Boolean = True
        If arrExcluded Is Nothing Then
            Array.Resize(arrExcluded, 0)
        End If
        strXMLGroups = gfncGetArgument(strXML, "QUERY_GROUPS")
        strXMLItems = gfncGetArgument(strXML, "QUERY_ITEMS")
        If strGroupName = "" Then
            If (strXMLGroups = "" Or strXMLItems = "") Then
                Return False
            End If
        Else
            strXMLItems = gfncGetArgument(strXML, "XML_DATA")
        End If
        strResourcePath = Trim(gfncGetArgument(strXML, "RESOURCE_PATH"))
        If Not strResourcePath.EndsWith("/") Then strResourcePath = strResourcePath & "/"

        Dim objStream As StringReader

        Dim objReader As XmlTextReader

        If strGroupName <> "" Then
            strGroupCode = strGroupName
            strGroupText = strGroupName

            objGroup = New ButtonBar.ButtonBarGroup
            objGroup.Key = strGroupCode
            objGroup.Text = strGroupText
            objMenu.Groups.Add(objGroup)
        Else
            '
            ' Extract all Groups and add them to the objMenu
            '
            objStream = New StringReader(strXMLGroups)
            objReader = New XmlTextReader(objStream)
            objReader.XmlResolver = Nothing

            Do While objReader.Read()
                Select Case objReader.NodeType
                    Case XmlNodeType.Element
                        '
                        ' Add the element and its content to the menu only if it is a
                        '   row.
                        '
                        If objReader.Name = "z:row" Then
                            Do While objReader.MoveToNextAttribute
                                strAttribute = objReader.Name
                                If strAttribute = "GROUP_CODE" Then strGroupCode = objReader.Value
                                If strAttribute = "GROUP_NAME" Then strGroupText = objReader.Value
                            Loop
                            '
                            ' add a new group for this item
                            '
                            objGroup = New ButtonBar.ButtonBarGroup
                            objGroup.Key = strGroupCode
                            objGroup.Text = strGroupText
                            objGroup.View = ButtonBar.ButtonBarView.LargeIcons
                            objMenu.Groups.Add(objGroup)
                        End If
                End Select
            Loop

        End If

        objStream = New StringReader(strXMLItems)
        objReader = New XmlTextReader(objStream)
        objReader.XmlResolver = Nothing

        Do While objReader.Read()
            Select Case objReader.NodeType
                Case XmlNodeType.Element
                    '
                    ' Add the element and its content to the menu only if it is a
                    '   row.
                    '
                    If objReader.Name = "z:row" Then
                        Do While objReader.MoveToNextAttribute
                            strAttribute = objReader.Name
                            If strAttribute = "GROUP_CODE" Then strGroupCode = objReader.Value
                            If strAttribute = "QUERY_CODE" Or strAttribute = "CODE_ID" Then strQueryCode = objReader.Value
                            If strAttribute = "QUERY_NAME" Or strAttribute = "DESCRIPTION" Then strQueryName = objReader.Value
                        Loop
                        '
                        ' add a new item for this item
                        '
                        objItem = New ButtonBar.ButtonBarItem(strQueryName)

                        objItem.SmallImageIndex = 3
                        objItem.Key = "GarraRia.frmGrid." + strQueryCode + "...X"
                        objItem.FormatStyle.ForeColor = System.Drawing.SystemPens.ControlText.Color
                        objGroup = objMenu.Groups(strGroupCode)
                        bolIncluded = True
                        For Each tmpString In arrExcluded
                            If Trim(tmpString) = Trim(strQueryCode) Then
                                bolIncluded = False
                                Exit For
                            End If
                        Next
                        '
                        ' The sorter is made this way so that it would be able to insert
                        '   at the midst without messing the position between items.
                        '
                        If bolIncluded Then
                            If bolSort = False Then
                                objGroup.Items.Add(objItem)
                            Else
                                Dim intOrder As Integer = 0
                                For Each objItemBase In objGroup.Items
                                    If CType(objItemBase, Janus.Windows.ButtonBar.ButtonBarItem).Text.ToLower.CompareTo(strQueryName.ToLower) > 0 Then Exit For
                                    intOrder += 1
                                Next
                                objGroup.Items.Insert(intOrder, objItem)
                            End If
                        End If
                    End If
            End Select
        Loop

        objMenu.Groups.Item(0).Selected = True

        Return True

    End Function

End Module
