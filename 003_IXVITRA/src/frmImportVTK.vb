''' <summary>
''' Lets the user choose three validation toolkit executables (person, contract and grade) and an
''' argument string for each, and keeps all six values under one registry key. On first activation,
''' subActivate reads the values back, decrypting the three paths, and fills the text boxes.
''' subVerify then blanks any path whose file no longer exists. Clicking Next runs the same check,
''' pads each argument string with a space on both sides, and writes the paths encrypted and the
''' arguments as plain text. The three browse buttons share one file dialog, and the link label
''' opens its own text through the shell.
''' </summary>
Public Class frmImportVTK
    ''' <summary>
    ''' Set only at the end of subActivate, so the registry load runs once rather than on every
    ''' Activated event.
    ''' </summary>
    Dim bolLoaded As Boolean
    Private Sub frmImportVTK_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires each time the form regains focus. Without this guard, the stored values
        ' would be reloaded and would overwrite whatever the user had typed since.
        If Not bolLoaded Then Call subActivate()
    End Sub
    Private Sub frmImportVTK_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        picQLX.ImageLocation = GarraRia.DotNetFunctions.gfncGetResource("module-icon.bmp", "HESA")
        Me.Visible = True
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' Verifying first means a path to a missing file is saved as empty rather than kept.
        subVerify()

        ' Trimming before padding keeps repeated saves stable. For example, "  -v" becomes " -v ",
        ' and saving that again still gives " -v ". An empty box is saved as a single space.
        txtPersonArgs.Text = " " & Trim(txtPersonArgs.Text) & " "
        txtContractArgs.Text = " " & Trim(txtContractArgs.Text) & " "
        txtGradeArgs.Text = " " & Trim(txtGradeArgs.Text) & " "

        ' Only the paths go through EncryptSettings, while the argument strings are stored as
        ' plain text; subActivate decrypts just the paths to match.
        SetKeyValue("Software\Agresso HESA\ToolKit", "Person", GarraRia.HRCryptoFunctions.EncryptSettings(txtPersonToolkit.Text), Microsoft.Win32.RegistryValueKind.String)
        SetKeyValue("Software\Agresso HESA\ToolKit", "PersonArgs", txtPersonArgs.Text, Microsoft.Win32.RegistryValueKind.String)
        SetKeyValue("Software\Agresso HESA\ToolKit", "Contract", GarraRia.HRCryptoFunctions.EncryptSettings(txtContractToolkit.Text), Microsoft.Win32.RegistryValueKind.String)
        SetKeyValue("Software\Agresso HESA\ToolKit", "ContractArgs", txtContractArgs.Text, Microsoft.Win32.RegistryValueKind.String)
        SetKeyValue("Software\Agresso HESA\ToolKit", "Grade", GarraRia.HRCryptoFunctions.EncryptSettings(txtGradeToolkit.Text), Microsoft.Win32.RegistryValueKind.String)
        SetKeyValue("Software\Agresso HESA\ToolKit", "GradeArgs", txtGradeArgs.Text, Microsoft.Win32.RegistryValueKind.String)

    End Sub
    Private Sub subActivate()
        Dim strData As String = ""
        strData = GarraRia.HRCryptoFunctions.DecryptSettings(QueryValue("Software\Agresso HESA\ToolKit", "Person"))
        ' Both an empty result and the literal text "System.Object" count as no stored value, and
        ' the box is cleared.
        If strData = "" Or strData = "System.Object" Then
            txtPersonToolkit.Text = ""
        Else
            txtPersonToolkit.Text = strData
        End If
        strData = ""
        strData = QueryValue("Software\Agresso HESA\ToolKit", "PersonArgs")
        If strData = "" Or strData = "System.Object" Then
            txtPersonArgs.Text = ""
        Else
            txtPersonArgs.Text = strData
        End If
        strData = ""
        strData = GarraRia.HRCryptoFunctions.DecryptSettings(QueryValue("Software\Agresso HESA\ToolKit", "Contract"))
        If strData = "" Or strData = "System.Object" Then
            txtContractToolkit.Text = ""
        Else
            txtContractToolkit.Text = strData
        End If
        strData = ""
        strData = QueryValue("Software\Agresso HESA\ToolKit", "ContractArgs")
        If strData = "" Or strData = "System.Object" Then
            txtContractArgs.Text = ""
        Else
            txtContractArgs.Text = strData
        End If
        strData = GarraRia.HRCryptoFunctions.DecryptSettings(QueryValue("Software\Agresso HESA\ToolKit", "Grade"))
        If strData = "" Or strData = "System.Object" Then
            txtGradeToolkit.Text = ""
        Else
            txtGradeToolkit.Text = strData
        End If
        strData = QueryValue("Software\Agresso HESA\ToolKit", "GradeArgs")
        If strData = "" Or strData = "System.Object" Then
            txtGradeArgs.Text = ""
        Else
            txtGradeArgs.Text = strData
        End If

        ' Any stored path whose file has since disappeared is blanked before the form is shown.
        subVerify()

        lblMainTitle.Text = "Validation Toolkits"
        lblSecondTitle.Text = "This facility will register the HESA validation toolkits which are utilised during the preparation of the submission."

        fraHelp.Text = " Locate each of the validation toolkits "
        lblHelp.Text = "Enter the location and file name (eg. 06025.exe) of the Staff Person Record and Staff Contract Record validation toolkits. The toolkits should have been downloaded from the HESA website and extracted from the zip files." & vbNewLine & vbNewLine & "If you have not previously downloaded the toolkit files from HESA please use the link below which will open a browser to the HESA website to assist you. "

        ' Set only after every box and label has been filled.
        bolLoaded = True
    End Sub
    Private Sub subVerify()
        If txtPersonToolkit.Text <> "" Then
            ' Empty boxes are skipped. A path to a missing file is cleared silently and not
            ' reported to the user.
            If Not GarraRia.HRGlobalFunctions.gfncFileExists(txtPersonToolkit.Text) Then txtPersonToolkit.Text = ""
        End If
        If txtContractToolkit.Text <> "" Then
            If Not GarraRia.HRGlobalFunctions.gfncFileExists(txtContractToolkit.Text) Then txtContractToolkit.Text = ""
        End If
        If Me.txtGradeToolkit.Text <> "" Then
            If Not GarraRia.HRGlobalFunctions.gfncFileExists(txtGradeToolkit.Text) Then txtGradeToolkit.Text = ""
        End If
    End Sub
    Private Sub cmdPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPerson.Click
        ' Clearing FileName stops the shared dialog from offering the previous button's choice. If
        ' the user cancels, the box is left unchanged.
        dlgFiles.FileName = ""
        If dlgFiles.ShowDialog() = System.Windows.Forms.DialogResult.OK Then txtPersonToolkit.Text = dlgFiles.FileName
    End Sub
    Private Sub cmdContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContract.Click
        dlgFiles.FileName = ""
        If dlgFiles.ShowDialog() = System.Windows.Forms.DialogResult.OK Then txtContractToolkit.Text = dlgFiles.FileName
    End Sub
    Private Sub cmdGrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGrade.Click
        dlgFiles.FileName = ""
        If dlgFiles.ShowDialog() = System.Windows.Forms.DialogResult.OK Then txtGradeToolkit.Text = dlgFiles.FileName
    End Sub
    Private Sub lblHESA_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblHESA.LinkClicked
        ' The label text is handed to the shell, so it must be a link or path the system knows how
        ' to open.
        Process.Start(lblHESA.Text)
    End Sub
End Class
