' Reads the installed version from the local machine registry at startup and cancels startup with
' a warning if the key or value is missing or not a decimal. It also registers an assembly-resolve
' handler that loads assemblies the runtime cannot find from the EXEPath folder in the same
' registry key. The handler is added before the version check, so it stays active for the rest of
' the run.
Imports Microsoft.Win32

Namespace My
Partial Class MyApplication
    ''' <summary>
    ''' Loads an unresolved assembly from the folder in the registry EXEPath, e.g. "ACLicClnt,
    ''' Version=..." becomes ACLicClnt.dll there. Returns Nothing when that file is not there.
    ''' </summary>
    Private Function MyResolveEventHandler(sender As Object, args As System.ResolveEventArgs) As System.Reflection.Assembly
        Dim AssemblyName As String = args.Name
        Dim DLLName As String
        Dim APLookup As RegistryKey
        DLLName = AssemblyName.Split(New Char() {","c})(0) & ".dll"
        APLookup = Registry.LocalMachine.OpenSubKey("SOFTWARE\Kofax Image Products\Ascent Capture\3.0", False)
        Try
            ' Concatenating with an empty string turns a missing EXEPath value into an empty
            ' string, which leaves a bare file name relative to the current directory.
            DLLName = System.IO.Path.Combine("" & APLookup.GetValue("EXEPath"), DLLName)
        Finally
            If Not APLookup Is Nothing Then
                APLookup.Dispose()
            End If
        End Try
        If Not System.IO.File.Exists(DLLName) Then Return Nothing
        Return Reflection.Assembly.LoadFile(DLLName)
    End Function
    Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        Dim KCVersionKey As RegistryKey
        Dim DecVersion As Decimal
        Dim ShowError As Boolean
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf MyResolveEventHandler
        ShowError = False

        Try
            'Check for AC version
            KCVersionKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Kofax Image Products\Ascent Capture\3.0", False)
            ' A missing key or value, or text that is not a decimal, throws here and is handled by
            ' the Catch.
            DecVersion = Decimal.Parse(KCVersionKey.GetValue("CurrentVersion").ToString())
            KCVersionKey.Dispose()
        Catch
            MessageBox.Show("This utility must be run from a system with Kofax Capture installed.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ShowError = True
        End Try
        If ShowError = True Then
            ' Cancelling the startup event ends the application before the main form is shown.
            e.Cancel = True
        End If
    End Sub
End Class
End Namespace
