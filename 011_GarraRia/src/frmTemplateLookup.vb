''' <summary>
''' Picks a saved template (browser) from the query engine service. GetArguments shows the list
''' and, on OK, leaves the chosen template id in the text box's Tag and its name in the Text.
''' Without a service or credentials the program's own (GlobalEnvironment) are used.
''' </summary>
Public Class frmTemplateLookup
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstTemplates As New ListBox With {.Dock = DockStyle.Fill, .DisplayMember = "Name"}
    Friend WithEvents pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
    Friend WithEvents cmdCancel As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel}
    Friend WithEvents cmdOK As New Button With {.Text = "&OK", .DialogResult = DialogResult.OK}

    Public Sub New()
        Me.Text = "Template Lookup"
        Me.Size = New Size(400, 450)
        pnlButtons.Controls.AddRange(New Control() {cmdCancel, cmdOK})
        Me.Controls.Add(lstTemplates)
        Me.Controls.Add(pnlButtons)
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
    End Sub

    Public Sub GetArguments(ByVal txtTemplate As TextBox, ByVal objWebService As AgressoWebService.QueryEngineService200606DotNet, ByVal objCredentials As AgressoWebService.WSCredentials)
        If objWebService Is Nothing Then objWebService = GlobalEnvironment.mobjWebService
        If objCredentials Is Nothing Then objCredentials = GlobalEnvironment.mobjWSCredentials

        Dim objList As AgressoWebService.TemplateList = objWebService.GetTemplateList("", "", objCredentials)
        lstTemplates.Items.Clear()
        If objList IsNot Nothing AndAlso objList.TemplateHeaderList IsNot Nothing Then
            lstTemplates.Items.AddRange(objList.TemplateHeaderList)
        End If

        If Me.ShowDialog() = DialogResult.OK AndAlso lstTemplates.SelectedItem IsNot Nothing Then
            Dim objHeader As AgressoWebService.TemplateHeader = CType(lstTemplates.SelectedItem, AgressoWebService.TemplateHeader)
            txtTemplate.Tag = CStr(objHeader.TemplateId)
            txtTemplate.Text = objHeader.Name
        End If
    End Sub

    Private Sub lstTemplates_DoubleClick(sender As Object, e As EventArgs) Handles lstTemplates.DoubleClick
        If lstTemplates.SelectedItem IsNot Nothing Then Me.DialogResult = DialogResult.OK
    End Sub

End Class
