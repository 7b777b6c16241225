''' <summary>
''' Hands all license work to the LicenseRenamer module. On load the form shrinks so only the top
''' buttons show, reads /s or /server from the command line and passes that server name to
''' LicenseRenamer.Init, or an empty string when neither option is given. A key sequence, checked on
''' each key release, enlarges the form, enables the manual rename controls and fills the ID
''' dropdown. Picking an ID loads that license's current name, and the rename button writes the
''' edited name back. Closing disposes LicenseRenamer.LicCon when it is set.
''' </summary>
Public Class Form1
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The null check keeps closing from throwing when no connection object exists.
        If Not LicenseRenamer.LicCon Is Nothing Then LicenseRenamer.LicCon.Dispose()
    End Sub
    Private Sub Form1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If KonamiCode.IsCompletedBy(e.KeyCode) Then
            ' MaximumSize is raised before Height because the load handler capped the form at 110
            ' pixels, which would clip a height of 359.
            Me.MaximumSize = New Size(379, 359)
            Me.Height = 359
            txtNewName.Enabled = True
            cmbLicenseID.Enabled = True
            cmdRename.Enabled = True
            LicenseRenamer.PopulateLicenseIDDropdown(cmbLicenseID)
        End If
    End Sub
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Help As String
        Dim Opt, CommandOption As String
        Dim i As Integer
        'Hide unnecessary controls for simplicity's sake.
        Me.MaximumSize = New Size(379, 110)
        Me.Height = 87
        'The two options this takes are /server or /s for passing the server's name.
        Opt = "" 'The server name
        CommandOption = "" 'The current command passed
        Help = "/s <machinename> or /server <machinename> - Selects a server (already in ACConfig) to display. (Same as ACLicUtl.exe /s)" & vbCrLf
        Help = Help & "/? - This message." & vbCrLf
        ' Index 0 is the executable path, so it is scanned too but normally matches no option.
        For i = 0 To Environment.GetCommandLineArgs.Length - 1
            CommandOption = Environment.GetCommandLineArgs(i).ToLower
            Select Case CommandOption
                Case "/s", "/server"
                    ' The value is taken by advancing i, so it is not read again as an option. For
                    ' "app.exe /S host1", Opt becomes "host1" with its case kept, since only the
                    ' option is lowercased. A trailing /s with nothing after it leaves Opt empty.
                    If (i + 1) < (Environment.GetCommandLineArgs.Length) Then i += 1 : Opt = Environment.GetCommandLineArgs(i)
                Case "/about"
                    MessageBox.Show("Jordan Fields 2011-01-06")
                Case "/?"
                    MsgBox(Help)
            End Select
        Next
        'End command-line handling.

        LicenseRenamer.Init(Opt)


    End Sub

    Private Sub cmdRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRename.Click
        ' Renames only for a numeric ID and a name under 255 characters; otherwise the click does
        ' nothing.
        If IsNumeric(cmbLicenseID.Text) And txtNewName.Text.Length < 255 Then LicenseRenamer.RenameLicense(CInt(cmbLicenseID.Text), txtNewName.Text)
    End Sub

    Private Sub cmdFixKTMNames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFixKTMNames.Click
        LicenseRenamer.RenameKTMLicenses(5.0F)
        MessageBox.Show("Licenses have been set to the correct names for KTM 5.0.")
    End Sub
    Private Sub cmdFixKTM45Names_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFixKTM45Names.Click
        LicenseRenamer.RenameKTMLicenses(4.5F)
        MessageBox.Show("Licenses have been set to the correct names for KTM 4.5.")
    End Sub

    Private Sub cmbLicenseID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLicenseID.SelectedIndexChanged
        If IsNumeric(cmbLicenseID.Text) Then
            txtNewName.Text = LicenseRenamer.LicenseName(CInt(cmbLicenseID.Text), False)
        End If
    End Sub
End Class
