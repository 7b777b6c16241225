Imports System.Reflection

Public Class FormTests
    <Fact>
    Public Sub MainFormIsCreatedWithItsIcon()
        Using Form As New Form1()
            Assert.NotNull(Form.Icon)
            Assert.Equal(16, Form.Icon.Width)
        End Using
    End Sub

    ''' <summary>
    ''' Shows the main form, which connects to this machine's license server on load, and types the
    ''' key sequence that opens the manual rename panel.
    ''' </summary>
    Private Shared Function ShowFormWithRenamePanel() As Form1
        Dim Form As New Form1()
        ' OnKeyUp is protected on Control, so it is reached by reflection; invoking it raises the
        ' form's KeyUp as if each key had been released, which is what KonamiCode watches.
        Dim OnKeyUp As MethodInfo = GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic)
        Form.Show()
        ' All ten keys are typed even when earlier tests left keys in KonamiCode's shared list,
        ' since only the last ten keys released are compared.
        For Each Key As Keys In KonamiCodeTests.Sequence
            OnKeyUp.Invoke(Form, New Object() {New KeyEventArgs(Key)})
        Next
        Return Form
    End Function

    <Fact>
    Public Sub FormConnectsOnLoadAndDisposesTheConnectionOnClose()
        LicenseRenamer.LicCon = Nothing
        Dim Form As Form1 = ShowFormWithRenamePanel()
        LicenseRenamer.LicenseName(181)
        Form.Close()
        Assert.Throws(Of InvalidOperationException)(Function() LicenseRenamer.LicenseName(181))
    End Sub

    <Fact>
    Public Sub KeySequenceOpensTheRenamePanelWithTheLicenseIDs()
        Using Form As Form1 = ShowFormWithRenamePanel()
            Dim Dropdown As ComboBox = CType(Form.Controls("cmbLicenseID"), ComboBox)
            Assert.Equal(359, Form.Height)
            Assert.True(Dropdown.Enabled)
            ' ACLicTypeEnumTag has 31 members, and 181 is its lowest value.
            Assert.Equal(31, Dropdown.Items.Count)
            Assert.Equal(181, Dropdown.Items(0))
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingAnIDShowsItsNameAndRenameSetsIt()
        Using Form As Form1 = ShowFormWithRenamePanel()
            Dim Dropdown As ComboBox = CType(Form.Controls("cmbLicenseID"), ComboBox)
            Dim NameBox As Control = Form.Controls("txtNewName")
            Dim Rename As Button = CType(Form.Controls("cmdRename"), Button)
            LicenseRenamer.RenameLicense(186, "Before")
            Dropdown.SelectedItem = 186
            Assert.Equal("Before", NameBox.Text)
            NameBox.Text = "Renamed by hand"
            Rename.PerformClick()
            ' A name of 255 characters or more is not set.
            NameBox.Text = New String("x"c, 255)
            Rename.PerformClick()
            ' Choosing another item and then 186 again changes the selection, so the name box is
            ' reloaded from the server instead of keeping the typed text.
            Dropdown.SelectedIndex = 0
            Dropdown.SelectedItem = 186
            Assert.Equal("Renamed by hand", NameBox.Text)
        End Using
    End Sub
End Class
