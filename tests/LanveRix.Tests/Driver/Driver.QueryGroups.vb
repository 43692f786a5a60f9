Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports GarraRia
Imports Infragistics.Win.UltraWinExplorerBar

''' <summary>The Queries bar's groups, used as the user uses them on the Queries tab.</summary>
Partial Module Driver

    ''' <summary>
    ''' A query is dragged from its group onto the header of a group added as Add Group adds one, and let
    ''' go there as Mono's drag loop delivers it (DragEnter, then DragDrop with the dragged item): that
    ''' group, clicked, lists the query, its group is stored, and the bar loaded afresh lists it there.
    ''' </summary>
    Private Sub QueryToOtherGroup()
        Dim manager As Object = Member(desktop, "MainToolbarManager")
        manager.Ribbon.SelectedTab = manager.Ribbon.Tabs("Queries")
        Dim bar As UltraExplorerBar = Member(desktop, "queriesExplorerBar")
        Dim code As String = Xml.QueryGroupUpdate(String.Empty, "Leavers")
        bar.Groups.Add(code, "Leavers")
        Try
            bar.SelectedGroup = bar.Groups("STD ADMIN")
            Application.DoEvents()
            Result("effect", DropQuery(bar, "Leavers"))
            Result("listed", Listed(bar, "Leavers"))
            Result("stored", Sql("select GROUP_CODE from ADMGRIDH where CODE_ID = '1001'"))
            Run(desktop, "PopulateQueriesExplorerBar", Xml.QueryList("ME", "Q"))
            Result("reloaded", Listed(bar, "Leavers"))
            Result("standard", Listed(bar, "Standard"))
        Finally
            HRDataFunctions.gDataUpdate("UPDATE ADMGRIDH SET GROUP_CODE = 'STD' WHERE CODE_ID = '1001'")
            HRDataFunctions.gDataUpdate("DELETE FROM ADMQGROUP WHERE CODE_ID = '" & code & "'")
        End Try
    End Sub

    ''' <summary>The seeded query 1001 dragged from its group onto the header of that caption and let go there as Mono's
    ''' drag loop delivers it (DragEnter, then DragDrop with the dragged item); the effect the header took it with.</summary>
    Private Function DropQuery(ByVal bar As UltraExplorerBar, ByVal caption As String) As String
        Dim drag As New DragEventArgs(New DataObject(bar.Groups("STD ADMIN").Items("1001")), 1, 0, 0, DragDropEffects.Move, DragDropEffects.None)
        Run(GroupHeader(bar, caption), "OnDragEnter", drag)
        Run(GroupHeader(bar, caption), "OnDragDrop", drag)
        Application.DoEvents()
        Return drag.Effect.ToString()
    End Function

    ''' <summary>The queries the bar lists once the group's header of that caption is clicked.</summary>
    Private Function Listed(ByVal bar As UltraExplorerBar, ByVal caption As String) As String
        GroupHeader(bar, caption, True)
        Return String.Join(",", All(bar).OfType(Of Label).Select(Function(l) l.Text))
    End Function

    ''' <summary>
    ''' With the report server set, the bar loads its Reporting Services group; a query dropped on that
    ''' header as above: its own group lists it, its stored group stays, and the bar loaded afresh lists it there.
    ''' </summary>
    Private Sub QueryToReportingServices()
        Dim server As ReportServer.ReportServerHost = StartReportServer()
        Dim bar As UltraExplorerBar = Member(desktop, "queriesExplorerBar")
        Try
            Run(desktop, "PopulateQueriesExplorerBar", Xml.QueryList("ME", "Q"))
            DropQuery(bar, "Reporting Services")
            Result("listed", Listed(bar, "Standard"))
            Result("stored", Sql("select GROUP_CODE from ADMGRIDH where CODE_ID = '1001'"))
            Run(desktop, "PopulateQueriesExplorerBar", Xml.QueryList("ME", "Q"))
            Result("reloaded", Listed(bar, "Standard"))
        Finally
            server.Stop()
            HRDataFunctions.gDataUpdate("UPDATE ADMGRIDH SET GROUP_CODE = 'STD' WHERE CODE_ID = '1001'")
        End Try
    End Sub

End Module
