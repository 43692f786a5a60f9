Imports GarraRia.HRGlobalFunctions

''' <summary>
''' Desktop version 1 (OVERRIDE_DESKTOP_VERSION = 1): the user's query groups and queries as a
''' button-bar menu, built by gfncBuildMenu from the query list that the XML interface returns.
''' </summary>
Public Class frmMain

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objXML As Object = Nothing
        Dim strXML As String = String.Empty

        If gfncOpenClass("XMLINTERFACE", objXML) Then
            gsubAddArgument(strXML, "REQUEST", "QUERYLIST")
            gsubAddArgument(strXML, "GETALL_OVERRIDE", "Y")
            gsubAddArgument(strXML, "WIN_APP", "Y")
            strXML = "<Arguments>" & strXML & "</Arguments>"
            objXML.XMLRequest(strXML)
        End If

        gfncBuildMenu(bbrMenu, strXML)
    End Sub

End Class
