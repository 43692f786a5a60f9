Imports System.Xml

''' <summary>
''' Handles the execution of database updates through a request
''' </summary>
''' <remarks></remarks>
Public Class ExecuteDatabaseUpdatesHandler
    Inherits RequestHandler

    ''' <summary>
    ''' Starts True and is only set to False by the catch block in ExecuteDatabaseUpdates, so Result
    ''' reports whether the last run hit an exception.
    ''' </summary>
    Private _result As Boolean = True

    Private Const XML_USER_ID As String = "USER_ID"
    Private Const XML_DB_VERSION As String = "DB_VERSION"
    Private Const XML_SQL As String = "SQL"
    Private Const XML_PARAM As String = "Param"
    Private Const XML_LOGICAL_NAME As String = "LogicalName"
    Private Const XML_RELEASE As String = "Release"
    Private Const XML_DESCRIPTION As String = "Description"
    ''' <summary>
    ''' Parameter text that marks the slot to fill with the logged-in user's variation id. It is
    ''' compared against the parameter's upper-cased InnerXml, so {variation_id} also matches.
    ''' </summary>
    Private Const XML_VAR_VARIATION_ID As String = "{VARIATION_ID}"
    ''' <summary>
    ''' Wraps the element's Release as the first version and the requested DB_VERSION as the second,
    ''' in the argument form CompareVersions reads.
    ''' </summary>
    Private Const COMPARE_VERSIONS_ARGS As String = "<sVersion1>{0}</sVersion1><sVersion2>{1}</sVersion2>"
    Private Const EMBEDDED_RES_PREFIX As String = "DBUpdates."
    ''' <summary>
    ''' The user id is spliced in as text, so ExecuteDatabaseUpdates doubles any single quotes in it
    ''' before formatting.
    ''' </summary>
    Private Const SQL_USER_VARIATION_ID As String = "SELECT TOP(1) VARIATION_ID FROM ADMUCOMP WHERE USER_ID = '{0}' AND DEFAULT_YN = 1"

    Public Overrides Sub Request(ByVal args As String)
        ExecuteDatabaseUpdates(args)
    End Sub

    ''' <summary>
    ''' The same args string is read for USER_ID and DB_VERSION and also loaded whole as XML. Each
    ''' SQL element names an embedded script and the release it belongs to. Each script that
    ''' qualifies is either formatted and run at once, or queued in the batch table when the
    ''' database type is MASTER.
    ''' </summary>
    Private Sub ExecuteDatabaseUpdates(ByVal args As String)
        Dim oXMLDoc As New XmlDocument
        Dim oXMLElements As XmlNodeList
        Dim strUserId As String = gfncGetArgument(args, XML_USER_ID)
        Dim strNewVersion As String = gfncGetArgument(args, XML_DB_VERSION)
        Dim strSQL As String
        Dim strLogicalName As String
        Dim strRelease As String
        Dim strDescription As String
        Dim oParams As XmlNodeList
        Dim astrParams As String()
        Dim intVarVariationIdIndex As Integer = -1
        Dim intParamCounter As Integer = 0

        Try
            ' Malformed XML throws here and is caught below, so nothing runs and Result returns
            ' False.
            oXMLDoc.LoadXml(args)
            oXMLElements = oXMLDoc.GetElementsByTagName(XML_SQL)

            For Each oXMLElement As XmlElement In oXMLElements
                ' A missing attribute makes Attributes(...) return Nothing, and reading .Value
                ' then throws. That stops the whole loop, and statements already run or queued for
                ' earlier elements stay in place.
                strLogicalName = oXMLElement.Attributes(XML_LOGICAL_NAME).Value
                strRelease = oXMLElement.Attributes(XML_RELEASE).Value
                strDescription = oXMLElement.Attributes(XML_DESCRIPTION).Value
                oParams = oXMLElement.GetElementsByTagName(XML_PARAM)
                ' With no Param children this is ReDim astrParams(-1), which gives a zero-length
                ' array, so the no-parameter branch below is taken.
                ReDim astrParams(oParams.Count - 1)
                ' Both counters are reset for each element so that a variation id position from a
                ' previous element cannot be carried over.
                intVarVariationIdIndex = -1
                intParamCounter = 0

                'Check if a database update is needed for that version
                If CompareVersions(String.Format(COMPARE_VERSIONS_ARGS, strRelease, strNewVersion)) = 1 Then
                    'Get SQL update for that release
                    strSQL = EmbeddedResources.GetEmbeddedResource(EMBEDDED_RES_PREFIX & strLogicalName).ToString

                    ' An empty embedded resource is skipped silently.
                    If Not strSQL.Equals("") Then

                        If oParams.Count <> 0 Then
                            ' Params are collected in document order, so the first Param fills {0}
                            ' in the script, the second fills {1}, and so on.
                            For Each elmParam As XmlElement In oParams
                                'Store params in a string array
                                astrParams(intParamCounter) = elmParam.InnerXml

                                'Keep track of @VARIATION_ID. The value for this param needs to be taken from the logged in user
                                If astrParams(intParamCounter).ToUpper = XML_VAR_VARIATION_ID Then
                                    ' If several params carry the placeholder, only the last one
                                    ' is remembered and replaced.
                                    intVarVariationIdIndex = intParamCounter
                                End If

                                intParamCounter += 1
                            Next
                        End If

                        If astrParams.Length > 0 Then
                            ' The placeholder is swapped for the queried value only after all
                            ' params are collected, so its position in the array is kept.
                            If intVarVariationIdIndex > -1 Then
                                'Get @VARIATION_ID of the user
                                astrParams(intVarVariationIdIndex) = CType(gfncGetDataItemFromSQL(String.Format(SQL_USER_VARIATION_ID, Replace(strUserId, "'", "''")), "", ""), String)
                            End If

                            ' On a MASTER database the formatted statement is queued in
                            ' ADMBATCHSQL instead of being run. On any other database it runs now.
                            If BUREAU_DB_TYPE() = "MASTER" Then
                                ' String.Format treats every brace in the script as a placeholder
                                ' marker, so literal braces in a parameterised script must be
                                ' doubled, or a FormatException aborts the run.
                                AddStatementToBatch(String.Format(strSQL, astrParams))
                            Else
                                gsubDebug("ExecuteDatabaseUpdatesHandler : Executing SQL statement => " & strLogicalName & " => " & strSQL & " => with params => " & String.Join(",", astrParams) & " => " & String.Format(strSQL, astrParams), "", False)
                                gDataUpdate(String.Format(strSQL, astrParams), "")
                            End If
                        Else
                            ' Scripts without params skip String.Format, so their braces are kept
                            ' as they are.
                            If BUREAU_DB_TYPE() = "MASTER" Then
                                AddStatementToBatch(strSQL)
                            Else
                                gsubDebug("ExecuteDatabaseUpdatesHandler : Executing SQL statement => " & strLogicalName & " => " & strSQL, "", False)
                                gDataUpdate(strSQL, "")
                            End If
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            gsubDebug("Exception occurred in ExecuteDatabaseUpdatesHandler => " & ex.Message, "", False)
            ' There is no rollback: statements run or queued before the failure remain.
            _result = False
        End Try

    End Sub

    ''' <summary>
    ''' Queues a statement by inserting its text and a creation time into ADMBATCHSQL instead of
    ''' running it.
    ''' </summary>
    Private Sub AddStatementToBatch(ByVal statement As String)
        Dim strDate As String
        Dim strSQLStatement As String

        ' Hour, minute and second are appended without zero-padding. For example, 9:05:03 is
        ' written as 9:5:3.
        strDate = gfncDateToDB(Date.Now.ToString) & " " & Date.Now.Hour & ":" & Date.Now.Minute & ":" & Date.Now.Second
        ' Quotes in the statement are doubled so that the whole SQL text is stored as one string
        ' literal.
        strSQLStatement = String.Format("INSERT INTO ADMBATCHSQL ([CREATED_TIME], [SQL_STATEMENT]) VALUES ('{0}', '{1}')", strDate, EscapeSingleQuotes(statement))
        gsubDebug("ExecuteDatabaseUpdatesHandler : Adding SQL statement to batch => " & strSQLStatement, "", False)
        gDataUpdate(strSQLStatement, "")
    End Sub

    ''' <summary>
    ''' Escapes any single quote character in the specified argument
    ''' (Replace them by 2 single quotes)
    ''' </summary>
    ''' <param name="statement"></param>
    ''' <returns>The specified valued with any single quote character replaced by 2 single quotes</returns>
    ''' <remarks></remarks>
    Private Function EscapeSingleQuotes(ByVal statement As String) As String
        Return statement.Replace("'", "''")
    End Function

    Public Overrides Function Result() As Boolean
        Return _result
    End Function
End Class
