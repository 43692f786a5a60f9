' Builds per-user shortcut menus in table SY01990 from module layout files, once a user id and
' then a top-level source node have been chosen. The build walks each module folder's
' LayoutData\*.bbl files and keeps only modules whose character in the decrypted SEK is not "0".
' For each enabled module it adds a folder under the chosen source node, then a subfolder per
' layout group, then one launcher shortcut per group item. The order matters because state passes
' through form fields: mstrScbParentNodeId comes from the source choice, mstrModuleParentNodeId
' from the module folder, and mstrSubModuleNodeId from the group folder, which is the default
' parent for new items. Each shortcut points at a copy of common\Launcher.exe named after the item
' key.
Imports System.Xml
Imports System.Xml.XPath
Imports System.IO
Imports ADODB
Imports GarraRia
Partial Public Class frmConnManager
    Inherits System.Windows.Forms.Form

#Region "Private Variables"
    Dim mblnFlag As Boolean

#End Region
#Region " Windows Form Designer generated code "


#End Region

    ''' <summary>
    ''' Runs the whole build: it reads the SEK, adds the two fixed items, then scans the module
    ''' folders. An exception that escapes the per-folder handler shows a message and ends the
    ''' application with End.
    ''' </summary>
    Private Sub subGetBBLs()
        Try

            Dim strDirectory As String
            Dim strCompressedSEK As String = String.Empty
            Dim SEK As String
            Dim objModuleDirectory As DirectoryInfo

            Dim strOrgID As String

            'get the sek
            Try
                Dim strUnCompSEK As String
                strCompressedSEK = gGetParameter("", "JSE", "ORG_SEK", "", "")
                strOrgID = gGetParameter("", "JSE", "ORG_ID", "", "")
                strUnCompSEK = gfncDecryptSEK(strCompressedSEK, strOrgID)
                SEK = strUnCompSEK.Substring(6, strUnCompSEK.Length - 6)
            Catch ex As Exception
                MsgBox("Invalid SEK. Please check the connection manager.")
                Exit Sub
            End Try

            ' The fixed items go in before any module, directly under the chosen source node.
            subAddDefaultItems()

            ' Takes the parent of the executable's folder. For an executable in X:\Suite\bin,
            ' module folders are looked for as subfolders of X:\Suite.
            strDirectory = Directory.GetParent(Path.GetDirectoryName(New DirectoryInfo(Application.ExecutablePath).FullName)).FullName
            objModuleDirectory = New DirectoryInfo(strDirectory)

            If Not objModuleDirectory.Exists Then
                ' The fallback is the parent of the current directory, the same base that
                ' subCreateEXE and subAddMenuItem use for their paths.
                objModuleDirectory = Directory.GetParent(Directory.GetCurrentDirectory)
            End If

            For Each dirModule As DirectoryInfo In objModuleDirectory.GetDirectories()
                ' An exception anywhere in one module folder, such as a folder without LayoutData,
                ' is swallowed and skips only the rest of that folder.
                Try
                    For Each objFile As String In Directory.GetFiles(dirModule.FullName & "\LayoutData\", "*.bbl")
                        ' The extension is checked again because the "*.bbl" search pattern can
                        ' also match longer extensions that begin with .bbl. Names are trimmed and
                        ' lowercased first, so the two excluded files are skipped whatever their
                        ' case.
                        If Trim(Path.GetExtension(objFile).ToLower) = ".bbl" AndAlso
                        Trim(Path.GetFileName(objFile).ToLower) <> "hrrecord.bbl" AndAlso
                        Trim(Path.GetFileName(objFile).ToLower) <> "query.bbl" Then

                            Dim rdr As XmlTextReader
                            Dim nav As XPathNavigator

                            Try
                                rdr = New XmlTextReader(New FileStream(objFile, FileMode.Open, FileAccess.Read))
                                ' With no resolver, external resources named in the file are not
                                ' fetched during parsing.
                                rdr.XmlResolver = Nothing
                                nav = New XPathDocument(rdr).CreateNavigator
                            Catch ex As Exception
                                ' A file that can't be opened or parsed is skipped, and the other
                                ' files in the folder still run.
                                Continue For
                            End Try

                            ' The field paths below are absolute from DrarovikSystems. A missing
                            ' element gives an empty string through fncGetString.
                            If nav.MoveToFollowing("DrarovikSystems", String.Empty) Then
                                Dim objModuleStruct As New JSModule
                                objModuleStruct.ID = fncGetString(nav.SelectSingleNode("/DrarovikSystems/JSModuleID"))
                                objModuleStruct.Name = fncGetString(nav.SelectSingleNode("/DrarovikSystems/JSModuleName"))
                                objModuleStruct.IconPath = fncGetString(nav.SelectSingleNode("/DrarovikSystems/JSModuleIcon"))
                                objModuleStruct.IconPathSelected = fncGetString(nav.SelectSingleNode("/DrarovikSystems/JSModuleSelectedIcon"))
                                objModuleStruct.FilePath = objFile
                                objModuleStruct.WebServiceURL = fncGetString(nav.SelectSingleNode("/DrarovikSystems/JSModuleWebService"))
                                objModuleStruct.AltFormLoad = fncGetString(nav.SelectSingleNode("/DrarovikSystems/JSFormLoad"))
                                objModuleStruct.ModulePath = dirModule.FullName
                                objModuleStruct.AssemblyPath = fncGetString(nav.SelectSingleNode("/DrarovikSystems/JSModuleAssemblyPath"))
                                objModuleStruct.GroupsInLeftColumn = fncGetString(nav.SelectSingleNode("/DrarovikSystems/JSGroupsInLeftColumn"))
                                Try
                                    ' A missing or non-numeric order gives -1 instead of failing
                                    ' the module, because CInt raises on such a string.
                                    objModuleStruct.Order = CInt(fncGetString(nav.SelectSingleNode("/DrarovikSystems/JSModuleOrder")))
                                Catch ex As Exception
                                    objModuleStruct.Order = -1
                                End Try
                                Dim modSP As String = fncGetString(nav.SelectSingleNode("/DrarovikSystems/JS_SP"))

                                'set the order in the sek
                                objModuleStruct.SEKPosition = gfncDecryptSEKPosition(modSP, objModuleStruct.ID)

                                'works out if the module is enabled
                                Try
                                    ' The module is enabled only when the SEK character at
                                    ' SEKPosition (zero-based) is something other than "0". With
                                    ' SEK "1011", position 1 gives "0" and disables the module,
                                    ' and position 2 enables it. A position outside the string
                                    ' raises and also disables it.
                                    If SEK(objModuleStruct.SEKPosition) = "0" Then Throw New Exception
                                    objModuleStruct.Enabled = True
                                Catch ex As Exception
                                    objModuleStruct.Enabled = False
                                End Try

                                'get the screens in the module

                                If objModuleStruct.Enabled Then
                                    ' The file is parsed again through a second reader, and only
                                    ' the children of its first top-level node are scanned for
                                    ' JanusLayout elements. Each one found makes
                                    ' subAddFormsToGPMenu reread and process the whole file.
                                    Dim rdr1 As New XmlTextReader(objFile)
                                    rdr1.XmlResolver = Nothing
                                    Dim doc1 As New XPathDocument(rdr1)
                                    rdr1.Close()
                                    Dim nav1 As XPathNavigator = doc1.CreateNavigator
                                    nav1.MoveToRoot()
                                    nav1.MoveToFirstChild()
                                    Do
                                        If nav1.HasChildren Then
                                            nav1.MoveToFirstChild()
                                            Do
                                                If nav1.Name = "JanusLayout" Then
                                                    subAddFormsToGPMenu(objModuleStruct.Name, objFile)
                                                End If
                                            Loop Until nav1.MoveToNext = False
                                        End If
                                    Loop Until nav1.MoveToNext = False
                                End If
                            End If
                            rdr.Close()
                        End If
                    Next
                Catch ex As Exception
                End Try
            Next


        Catch ex As Exception
            ' End stops the whole application, so a failure before the folder loop, such as in
            ' subAddDefaultItems, never returns to the click handler.
            HRGlobalFunctions.gsubMessage("There has been a problem trying to load the module layout files.", "Drarovik HR", MsgBoxStyle.OkOnly)
            Cursor.Current = Cursors.Default
            End
        End Try
    End Sub

    ''' <summary>
    ''' Parses the layout file as plain text rather than XML, cutting between tag strings with
    ''' fncStringBetween. The module folder is added first and sets mstrModuleParentNodeId. Each
    ''' group then gets a subfolder, which sets mstrSubModuleNodeId, and that group's items are
    ''' added under it, so the three calls must stay in this order.
    ''' </summary>
    Private Sub subAddFormsToGPMenu(ByVal strModuleName As String, ByVal strFormsData As String)
        Dim strGroupName As String
        Dim strTempText As String
        Dim strGroupItems As String
        Dim strData As String


        strData = IO.File.ReadAllText(strFormsData)

        subCreateSubFolder(strModuleName)

        ' The cut keeps the leading "<Group0" and stops before the first "</Groups>". Splitting on
        ' "<Group" then yields an empty first piece and one piece per group, because closing
        ' "</Group" tags have a slash and don't match.
        strGroupItems = fncStringBetween(strData, "<Group0", "</Groups>")

        'Get the Items in each group and create menu items
        For Each strGroup As String In Split(strGroupItems, "<Group")

            ' Skips the empty piece in front of the first group.
            If Len(strGroup) > 0 Then

                'get the Group name
                strGroupName = strGroup


                ' The group caption is the <Text> that follows the group's </Items>, so item
                ' captions inside the list are not picked up. For
                ' "0><Items>...</Items><Text>Pay</Text></Group0>" this gives "Pay".
                strGroupName = fncStringBetween(strGroupName, "</Items>", "</Group", True)

                strGroupName = fncStringBetween(strGroupName, "<Text>", "</Text>", True)

                subCreateSubSubFolder(strGroupName)

                'get the items in this group
                strGroup = fncStringBetween(strGroup, "<Item0>", "</Items>")

                ' Each piece after the split starts with a key. The piece before the first <Key>
                ' has no </Key> and is dropped by the empty check below.
                For Each strItem As String In Split(strGroup, "<Key>")

                    ' The caption is the first <Text> after the key, read before strItem is cut
                    ' down.
                    strTempText = fncStringBetween(strItem, "<Text>", "</Text>", True)

                    ' Keeps the text up to and including the "<" of "</Key>". For
                    ' "frmA01</Key>..." InStr gives 7, so Mid returns "frmA01<" and the next step
                    ' strips the last character. With no "</Key>" InStr is 0 and the result is
                    ' empty.
                    strItem = Mid(strItem, 1, InStr(strItem, "</Key>"))

                    If strItem <> String.Empty Then
                        strItem = Mid(strItem, 1, Len(strItem) - 1)

                        ' The launcher copy is created under the same name that the shortcut from
                        ' subAddMenuItem points to.
                        subCreateEXE(strItem)

                        subAddMenuItem(strItem, strTempText)
                    End If

                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gives each menu item its own executable by copying common\Launcher.exe to
    ''' GPHR\&lt;name&gt;.exe, both under the parent of the current directory. An existing copy is
    ''' kept, so reruns don't overwrite it, and nothing happens when the launcher is absent.
    ''' </summary>
    Private Sub subCreateEXE(ByVal strEXEName As String)
        Dim strModuleFolder As String = Directory.GetParent(Directory.GetCurrentDirectory).FullName
        Dim strLauncherEXE As String
        Dim strNewEXE As String

        strLauncherEXE = strModuleFolder & "\common\Launcher.exe"
        strNewEXE = strModuleFolder & "\GPHR\" & strEXEName & ".exe"

        If File.Exists(strLauncherEXE) And Not File.Exists(strNewEXE) Then
            File.Copy(strLauncherEXE, strNewEXE)
        End If

    End Sub

    ''' <summary>
    ''' Both fixed items are parented to the chosen source node rather than the default group
    ''' folder, which this build has not set yet at this point.
    ''' </summary>
    Private Sub subAddDefaultItems()

        subCreateEXE(".frmEADM002")
        subCreateEXE(".frmEADM001")

        subAddMenuItem(".frmEADM002", "HR Record", mstrScbParentNodeId)
        subAddMenuItem(".frmEADM001", "Queries", mstrScbParentNodeId)

    End Sub


    ''' <summary>
    ''' Adds one launcher shortcut row, unless a row with the same caption already sits under the
    ''' same parent for this user. With no parent given it uses mstrSubModuleNodeId, the group
    ''' folder last made by subCreateSubSubFolder. With current directory X:\Suite\bin and tag
    ''' ".frmEADM001", the target is X:\Suite\GPHR\.frmEADM001.exe.
    ''' </summary>
    Private Sub subAddMenuItem(ByVal strMenuTag As String,
                               ByVal strFormName As String, Optional ByVal strNode As String = "")
        Dim strSQL As String,
        rsScbTemp As New Recordset,
        strShortcut As String,
        strParentNode As String

        strShortcut = Directory.GetParent(Directory.GetCurrentDirectory).FullName

        strShortcut = strShortcut & "\GPHR\"


        ' The query returns no rows. It only opens an updatable recordset with the table's
        ' columns, so that AddNew can insert a row.
        strSQL = "SELECT * FROM SY01990 WHERE 1 = 0"
        rsScbTemp.Open(strSQL, mDynConn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        If strNode = String.Empty Then
            strParentNode = mstrSubModuleNodeId
        Else
            strParentNode = strNode
        End If

        ' The check is on the caption, which is what ScbDisplayName holds.
        If Not fncItemExists(strFormName, strParentNode) Then
            rsScbTemp.AddNew()
            rsScbTemp.Fields("ScbGroupType").Value = "1"
            rsScbTemp.Fields("ScbOwnerID").Value = mstrUserId
            ' The id comes from the user's current highest id, so each row's Update must finish
            ' before the next id is taken, or two rows would get the same id.
            rsScbTemp.Fields("ScbNodeId").Value = fncNextNodeId()
            rsScbTemp.Fields("ScbParentNodeID").Value = strParentNode
            rsScbTemp.Fields("ScbShortcutType").Value = ScbShortcutType.LocalFile
            rsScbTemp.Fields("ScbSubType").Value = "0"
            rsScbTemp.Fields("ScbDisplayName").Value = strFormName
            rsScbTemp.Fields("ScbShortcutKey").Value = "0"
            rsScbTemp.Fields("ScbTargetStringOne").Value = strShortcut & strMenuTag & ".exe"
            rsScbTemp.Fields("ScbTargetStringTwo").Value = String.Empty
            rsScbTemp.Fields("ScbTargetStringThree").Value = String.Empty
            rsScbTemp.Fields("ScbTargetLongOne").Value = "0"
            rsScbTemp.Fields("ScbTargetLongTwo").Value = "0"
            rsScbTemp.Fields("ScbTargetLongThree").Value = "0"
            rsScbTemp.Fields("ScbTargetLongFour").Value = "0"
            rsScbTemp.Fields("ScbTargetLongFive").Value = "0"
            rsScbTemp.Fields("ScbCompanyID").Value = "0"
            rsScbTemp.Update()
        End If

    End Sub

    ''' <summary>
    ''' Returns the text from the first strStart up to, but not including, the first strEnd in the
    ''' whole string, using 1-based positions. strStart is matched ignoring case and strEnd with
    ''' exact case. With trimming, strStart itself is dropped too. For
    ''' "&lt;a&gt;&lt;Text&gt;Pay&lt;/Text&gt;" the start is 4 and the end is 13, giving length 9;
    ''' trimming moves the start to 10 with length 3, which gives "Pay".
    ''' </summary>
    Private Function fncStringBetween(ByVal strString As String, ByVal strStart As String, ByVal strEnd As String, _
    Optional ByVal bolTrimStartString As Boolean = False) As String
        Dim intStartPosn As Integer
        Dim intLength As Integer

        intStartPosn = InStr(strString, strStart, CompareMethod.Text)
        intLength = InStr(strString, strEnd, CompareMethod.Binary) - intStartPosn

        'increase the start posn and reduce the length
        If bolTrimStartString Then
            intStartPosn = intStartPosn + Len(strStart)
            intLength = intLength - Len(strStart)
        End If


        ' An end before the start, or a missing end, gives a negative length, and a missing start
        ' without trimming gives position 0. Mid raises in both cases, and the result is an empty
        ' string.
        Try
            Return Mid(strString, intStartPosn, intLength)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Private Function fncGetString(ByVal obj As XPathNavigator) As String
        Dim str As String = String.Empty

        Try
            str = obj.Value
        Catch ex As Exception
            Try
                str = obj.ToString
            Catch ex2 As Exception
                'do nothing, will return string empty
            End Try
        End Try

        Return str
    End Function

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a single-quoted SQL literal: a'b becomes
    ''' a''b.
    ''' </summary>
    Private Function fncSqlText(ByVal strValue As String) As String
        Return Replace(strValue, "'", "''")
    End Function

    ''' <summary>
    ''' The build button is turned off after one run and is turned on again only by choosing a
    ''' source in cmdSetSource_Click. If subGetBBLs reaches its outer error, the application ends
    ''' and the final message never appears.
    ''' </summary>
    Private Sub cmdBuildDynMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuildDynMenu.Click

        Cursor.Current = Cursors.WaitCursor

        subGetBBLs()

        cmdBuildDynMenu.Enabled = False

        Cursor.Current = Cursors.Default

        gsubMessage("Process Complete!", "Drarovik HR", MsgBoxStyle.OkOnly)
    End Sub

    Private Function fncItemExists(ByVal strMenuTag As String, ByVal strParentNode As String) As Boolean

        Dim strSQL As String
        Dim rsScbTemp As Recordset
        Dim cmdScbTemp As New Command

        strSQL = "SELECT ScbNodeId FROM SY01990 WHERE ScbDisplayName ='" & fncSqlText(strMenuTag) & "' AND ScbParentNodeID = '" & fncSqlText(strParentNode) & "'"
        ' Node ids are per owner, so only the user's own rows are matched.
        cmdScbTemp.ActiveConnection = mDynConn
        cmdScbTemp.CommandText = strSQL & " AND ScbOwnerId = ?"
        ' The parameter size is the id's own length, so the whole id is sent as adVarChar.
        cmdScbTemp.Parameters.Append(cmdScbTemp.CreateParameter(, DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, Len(mstrUserId), mstrUserId))
        rsScbTemp = cmdScbTemp.Execute()

        ' EOF right after Execute means no row matched, and any matching row counts as existing.
        If rsScbTemp.EOF Then
            fncItemExists = False
        Else
            fncItemExists = True
        End If

        gsubCloseRecordSet(rsScbTemp)

    End Function

    ''' <summary>
    ''' Returns one more than the highest ScbNodeId the user owns, or 1 when the user owns none.
    ''' With a highest id of 41 it returns 42.
    ''' </summary>
    Private Function fncNextNodeId() As Long

        Dim strSQL As String
        Dim rsScbTemp As New Recordset

        strSQL = "SELECT ScbNodeId FROM SY01990 WHERE ScbOwnerId ='" & fncSqlText(mstrUserId) & "' ORDER BY ScbNodeId DESC"
        rsScbTemp.Open(strSQL, mDynConn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        If rsScbTemp.EOF Then
            fncNextNodeId = 1
        Else
            fncNextNodeId = CInt(rsScbTemp.Fields("ScbNodeId").Value) + 1
        End If

        gsubCloseRecordSet(rsScbTemp)

    End Function

    ''' <summary>
    ''' Deletes the one row under the source node mstrScbParentNodeId whose caption matches
    ''' strMenuTag, leaving its children untouched. Nothing runs when no such row is found.
    ''' </summary>
    Private Sub subDeleteMenu(ByVal strMenuTag As String)
        Dim strSQL As String

        Dim strMenuNodeId As String


        strMenuNodeId = fncSubMenuNodeId(strMenuTag)

        If strMenuNodeId <> String.Empty Then
            strSQL = "DELETE FROM SY01990 WHERE ScbOwnerId = '" & fncSqlText(mstrUserId) & "' AND ScbNodeId = " & strMenuNodeId
            mDynConn.Execute(strSQL)
        End If

    End Sub

    ''' <summary>
    ''' Deletes the direct children of the matching row under the source node, leaving the row
    ''' itself and any deeper levels in place.
    ''' </summary>
    Private Sub subDeleteSubMenuItems(ByVal strMenuTag As String)
        Dim strSQL As String

        Dim strMenuNodeId As String


        strMenuNodeId = fncSubMenuNodeId(strMenuTag)

        If strMenuNodeId <> String.Empty Then
            strSQL = "DELETE FROM SY01990 WHERE ScbOwnerId = '" & fncSqlText(mstrUserId) & "' AND ScbParentNodeId = " & strMenuNodeId
            mDynConn.Execute(strSQL)
        End If

    End Sub

    ''' <summary>
    ''' Adds a folder row for the module under the chosen source node and keeps its id in
    ''' mstrModuleParentNodeId for the group folders. The query returns no rows, so EOF is true and
    ''' a new folder is added on every call.
    ''' </summary>
    Private Sub subCreateSubFolder(ByVal strMenuTag As String)
        Dim strSQL As String
        Dim rsScbTemp As New Recordset

        strSQL = "SELECT * FROM SY01990 WHERE 0 = 1"
        rsScbTemp.Open(strSQL, mDynConn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        If rsScbTemp.EOF Then
            rsScbTemp.AddNew()
            rsScbTemp.Fields("ScbGroupType").Value = "1"
            rsScbTemp.Fields("ScbOwnerID").Value = mstrUserId
            rsScbTemp.Fields("ScbNodeId").Value = fncNextNodeId()
            rsScbTemp.Fields("ScbParentNodeID").Value = mstrScbParentNodeId
            rsScbTemp.Fields("ScbShortcutType").Value = ScbShortcutType.MenuFolder
            rsScbTemp.Fields("ScbSubType").Value = "0"
            rsScbTemp.Fields("ScbDisplayName").Value = strMenuTag
            rsScbTemp.Fields("ScbShortcutKey").Value = "0"
            rsScbTemp.Fields("ScbTargetStringOne").Value = String.Empty
            rsScbTemp.Fields("ScbTargetStringTwo").Value = String.Empty
            rsScbTemp.Fields("ScbTargetStringThree").Value = String.Empty
            rsScbTemp.Fields("ScbTargetLongOne").Value = "0"
            rsScbTemp.Fields("ScbTargetLongTwo").Value = "0"
            rsScbTemp.Fields("ScbTargetLongThree").Value = "0"
            rsScbTemp.Fields("ScbTargetLongFour").Value = "0"
            rsScbTemp.Fields("ScbTargetLongFive").Value = "0"
            rsScbTemp.Fields("ScbCompanyID").Value = "0"
            rsScbTemp.Update()

            ' The id is read back from the row just written, so it is the value fncNextNodeId gave
            ' above.
            mstrModuleParentNodeId = rsScbTemp.Fields("ScbNodeID").Value.ToString
        End If
        HRDataFunctions.gsubCloseRecordSet(rsScbTemp)
    End Sub

    ''' <summary>
    ''' Works like subCreateSubFolder one level down. The group folder goes under
    ''' mstrModuleParentNodeId, and its id becomes mstrSubModuleNodeId, the default parent in
    ''' subAddMenuItem.
    ''' </summary>
    Private Sub subCreateSubSubFolder(ByVal strMenuTag As String)
        Dim strSQL As String
        Dim rsScbTemp As New Recordset

        strSQL = "SELECT * FROM SY01990 WHERE 0 = 1"
        rsScbTemp.Open(strSQL, mDynConn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        If rsScbTemp.EOF Then
            rsScbTemp.AddNew()
            rsScbTemp.Fields("ScbGroupType").Value = "1"
            rsScbTemp.Fields("ScbOwnerID").Value = mstrUserId
            rsScbTemp.Fields("ScbNodeId").Value = fncNextNodeId()
            rsScbTemp.Fields("ScbParentNodeID").Value = mstrModuleParentNodeId
            rsScbTemp.Fields("ScbShortcutType").Value = ScbShortcutType.MenuFolder
            rsScbTemp.Fields("ScbSubType").Value = "0"
            rsScbTemp.Fields("ScbDisplayName").Value = strMenuTag
            rsScbTemp.Fields("ScbShortcutKey").Value = "0"
            rsScbTemp.Fields("ScbTargetStringOne").Value = String.Empty
            rsScbTemp.Fields("ScbTargetStringTwo").Value = String.Empty
            rsScbTemp.Fields("ScbTargetStringThree").Value = String.Empty
            rsScbTemp.Fields("ScbTargetLongOne").Value = "0"
            rsScbTemp.Fields("ScbTargetLongTwo").Value = "0"
            rsScbTemp.Fields("ScbTargetLongThree").Value = "0"
            rsScbTemp.Fields("ScbTargetLongFour").Value = "0"
            rsScbTemp.Fields("ScbTargetLongFive").Value = "0"
            rsScbTemp.Fields("ScbCompanyID").Value = "0"
            rsScbTemp.Update()

            mstrSubModuleNodeId = rsScbTemp.Fields("ScbNodeId").Value.ToString
        End If

        HRDataFunctions.gsubCloseRecordSet(rsScbTemp)
    End Sub

    ''' <summary>
    ''' Returns the id of the user's row with this caption under the given parent, or under the
    ''' source node when no parent is given. It returns an empty string when no row matches. The
    ''' parent id goes into the SQL without quotes, as a number.
    ''' </summary>
    Private Function fncSubMenuNodeId(ByVal strMenuTag As String, Optional ByVal strParentNodeId As String = "") As String

        Dim strSQL As String
        Dim rsScbTemp As New Recordset,
        strNodeId As String

        fncSubMenuNodeId = String.Empty

        If strParentNodeId <> String.Empty Then
            strNodeId = strParentNodeId
        Else
            strNodeId = mstrScbParentNodeId
        End If

        strSQL = "SELECT ScbNodeId FROM SY01990 WHERE ScbOwnerId = '" & fncSqlText(mstrUserId) & "' AND ScbParentNodeId = " & strNodeId & " AND ScbDisplayName = '" & fncSqlText(strMenuTag) & "'"
        rsScbTemp.Open(strSQL, mDynConn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        If Not rsScbTemp.EOF Then
            fncSubMenuNodeId = rsScbTemp.Fields("ScbNodeId").Value.ToString
        End If

        gsubCloseRecordSet(rsScbTemp)

    End Function

    ''' <summary>
    ''' First step of the setup. A user id is required, and the source list must be non-empty before
    ''' the source controls are enabled; otherwise the user field stays open for another try.
    ''' </summary>
    Private Sub cmdSetUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetUser.Click

        mstrUserId = txtUserId.Text

        If mstrUserId = String.Empty Then
            MsgBox("Please enter a user id", MsgBoxStyle.Exclamation, "User ID required")
            txtUserId.Focus()
            Exit Sub
        End If

        subDisplaySources()

        If cboAvailableSources.Items.Count = 0 Then
            MsgBox("Invalid user, or no source nodes available. Please create one and try again")
            cboAvailableSources.Enabled = False
            cmdSetSource.Enabled = False
            Exit Sub
        End If

        txtUserId.Enabled = False
        cmdSetUser.Enabled = False

        cboAvailableSources.Enabled = True
        cmdSetSource.Enabled = True

        cboAvailableSources.Focus()


    End Sub

    ''' <summary>
    ''' Loads the user's top-level rows (parent 0) into the combo box. It also records each row's id
    ''' in mstrSourceNodeList under its combo index as a string key, so the first row gets key "0"
    ''' and the second "1". cmdSetSource_Click relies on the combo keeping this order.
    ''' </summary>
    Private Sub subDisplaySources()

        Dim strSQL As String
        Dim rsScbTemp As New Recordset
        Dim intItem As Integer
        Dim strScbId As String = String.Empty

        strSQL = "SELECT ScbNodeId, ScbDisplayName FROM SY01990 WHERE ScbOwnerID = '" & fncSqlText(mstrUserId) & "' AND ScbParentNodeId = 0"
        rsScbTemp.Open(strSQL, mDynConn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

        mstrSourceNodeList = String.Empty
        intItem = 0

        cboAvailableSources.Items.Clear()

        Do Until rsScbTemp.EOF
            cboAvailableSources.Items.Add(Trim(rsScbTemp.Fields("ScbDisplayName").Value.ToString))
            strScbId = rsScbTemp.Fields("ScbNodeId").Value.ToString
            gsubAddArgument(mstrSourceNodeList, CStr(intItem), strScbId)
            intItem = intItem + 1

            rsScbTemp.MoveNext()
        Loop

        gsubCloseRecordSet(rsScbTemp)

    End Sub

    Private Sub cmdSetSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetSource.Click
        If cboAvailableSources.SelectedIndex < 0 Then
            MsgBox("Please select a source", MsgBoxStyle.Exclamation, "Source Required")
            cboAvailableSources.Focus()
            Exit Sub
        End If


        ' The id looked up here becomes the parent of everything the build adds.
        mstrScbParentNodeId = gfncGetArgument(mstrSourceNodeList, cboAvailableSources.SelectedIndex.ToString)

        cboAvailableSources.Enabled = False
        cmdSetSource.Enabled = False

        cmdBuildDynMenu.Enabled = True

    End Sub

    ''' <summary>
    ''' Returns the form to its first step, and the build button stays off until a new user and
    ''' source are chosen.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click


        txtUserId.Text = String.Empty
        txtUserId.Enabled = True
        mstrUserId = String.Empty
        cmdSetUser.Enabled = True

        cboAvailableSources.SelectedIndex = -1
        cboAvailableSources.Items.Clear()
        cboAvailableSources.Enabled = False

        mstrScbParentNodeId = String.Empty
        cmdSetSource.Enabled = False

        cmdBuildDynMenu.Enabled = False

        txtUserId.Focus()

    End Sub
End Class
