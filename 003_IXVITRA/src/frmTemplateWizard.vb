''' <summary>
''' A two-page wizard form that shows one of two panels at a time and steps between them with Back
''' and Next buttons. On first activation, subActivate gives both panels the same bounds, sets the
''' page count to 2 and calls subMoveTabs to move to page 1. subMoveTabs works out the target page,
''' shows only that panel, then calls subDisplayTabBits to refresh the Back button, the Next/Finish
''' caption and the status text. Pressing Next on the last page calls subCreateEvent instead of
''' moving. The two fields hold the page count and current page that these methods share.
''' </summary>
Public Class frmTemplateWizard
    Dim mintTotalTabs As Integer = 0
    Dim mintCurrentTab As Integer = 0
    Private Sub frmTemplateWizard_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Activated fires whenever the form regains focus, but subActivate sets the total to 2, so
        ' setup runs only on the first activation.
        If mintTotalTabs < 1 Then
            subActivate()
        End If
    End Sub

    Private Sub frmTemplateWizard_Load(sender As Object, e As EventArgs) Handles Me.Load
        'logo
        picQLX.ImageLocation = GarraRia.DotNetFunctions.gfncGetResource("module-icon.bmp", "HESA")
        Me.Visible = True
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        'to close
        Me.Close()
    End Sub
    Private Sub cmdBack_Click(sender As Object, e As EventArgs) Handles cmdBack.Click
        'back
        subMoveTabs("B")
    End Sub

    Private Sub cmdNext_Click(sender As Object, e As EventArgs) Handles cmdNext.Click
        'moves forwards
        subMoveTabs("N")
    End Sub
    Private Sub subMoveTabs(strAction As String, Optional intTabToActivate As Integer = -1)
        'strAction      =   N       next Tab
        '                   B       Back
        'intTabToActivate sets the tab to activate

        Dim intWork As Integer = 0
        'last tab?

        If intTabToActivate = -1 Then
            ' intWork stays 0 when no move is possible, such as Back on page 1 or Next on page 2
            ' of 2, and 0 means no page change below.
            Select Case strAction
                Case "B"
                    If mintCurrentTab > 1 Then
                        intWork = mintCurrentTab - 1
                    End If
                ' Any action other than "B" is treated as Next.
                Case Else
                    If mintCurrentTab < mintTotalTabs Then
                        intWork = mintCurrentTab + 1

                    End If
            End Select

        Else
            intWork = intTabToActivate
        End If
        ' For example, Next from page 1 of 2 gives intWork 2, so only panel 2 shows and the
        ' current page becomes 2.
        If intWork > 0 Then
            'make tabs invisible
            tabPanel1.Visible = False
            tabPanel2.Visible = False
            Select Case intWork
                Case 1
                    tabPanel1.Visible = True
                Case 2
                    tabPanel2.Visible = True
            End Select
            mintCurrentTab = intWork
            subDisplayTabBits()
        Else
            ' Reached when no page was chosen, so Next on the last page finishes instead of
            ' moving.
            If strAction = "N" And mintCurrentTab = mintTotalTabs Then
                'last one so finish
                subCreateEvent()
            End If

        End If


    End Sub
    Private Sub subDisplayTabBits()
        'display tab relevant bits..
        subTabLabels()
        'either back or next
        If mintCurrentTab > 1 Then
            cmdBack.Enabled = True
        Else
            cmdBack.Enabled = False
        End If

        If mintCurrentTab < mintTotalTabs Then
            cmdNext.Text = "Next >"
        Else
            cmdNext.Text = "Finish"
        End If
        Dim strStatusBar As String = " Page " & mintCurrentTab & " of " & mintTotalTabs
        objStatusLabel.Text = strStatusBar

    End Sub
    Private Sub subActivate()
        'show parts of screen
        tabPanel1.Visible = True
        ' Both panels share identical bounds, so visibility alone decides which one is seen.
        tabPanel1.Left = 13
        tabPanel1.Top = 207
        tabPanel1.Width = 387
        tabPanel1.Height = 155
        tabPanel2.Visible = False
        tabPanel2.Left = 13
        tabPanel2.Top = 207
        tabPanel2.Width = 387
        tabPanel2.Height = 155
        mintTotalTabs = 2
        ' Starting at page 0 lets the following Next land on page 1 and refresh the buttons and
        ' status.
        mintCurrentTab = 0
        subMoveTabs("N")


    End Sub
    Private Sub subTabLabels()
        lblMainTitle.Text = ""
        lblSecondTitle.Text = ""
        fraHelp.Text = ""
        lblHelp.Text = ""
        Dim strHelp As String = ""
        ' The Integer page is matched against string cases through implicit conversion, so page 1
        ' matches "1".
        Select Case mintCurrentTab
            Case "1"
                fraHelp.Text = ""
                strHelp = ""
            Case "2"
                fraHelp.Text = ""
                strHelp = vbNewLine
        End Select
        lblHelp.Text = strHelp
    End Sub
    Private Sub subCreateEvent()

    End Sub
End Class
