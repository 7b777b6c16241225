Imports System.Reflection
Imports Microsoft.Win32

Public Class MyApplicationTests
    <Fact>
    Public Sub UnresolvedAssemblyIsLoadedFromTheEXEPathFolder()
        ' Under Mono the registry is kept in files, in this folder for LocalMachine.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Folder)
        Using Key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Kofax Image Products\Ascent Capture\3.0")
            Key.SetValue("EXEPath", Folder)
        End Using
        File.Copy(GetType(Kofax.ASBU.ACLicClnt.LicClientConnection).Assembly.Location, Path.Combine(Folder, "ACLicClnt.dll"))
        Dim App As Object = Activator.CreateInstance(GetType(Form1).Assembly.GetType("KofaxLicenseNameFix.My.MyApplication"))
        Dim Handler As MethodInfo = App.GetType().GetMethod("MyResolveEventHandler", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim Loaded As Assembly = CType(Handler.Invoke(App, New Object() {Nothing, New ResolveEventArgs("ACLicClnt, Version=1.0.0.0, Culture=neutral, PublicKeyToken=null")}), Assembly)
        Assert.Equal(Path.Combine(Folder, "ACLicClnt.dll"), Loaded.Location)
        ' An assembly that is not in the folder, such as a satellite resource, is left to the runtime.
        Assert.Null(Handler.Invoke(App, New Object() {Nothing, New ResolveEventArgs("KofaxLicenseNameFix.resources, Version=1.0.0.0, Culture=de")}))
    End Sub
End Class
