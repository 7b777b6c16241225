Imports Kofax.ASBU.ACLicClnt

' LicenseRenamer, KonamiCode and the stand-in's server files are shared by all tests.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class LicenseRenamerTests
    ''' <summary>
    ''' Connects LicenseRenamer to a server of the license client stand-in with no names set.
    ''' </summary>
    Private Shared Sub ConnectToEmptyServer(ByVal Server As String)
        ' The empty file creates the server that Init of a named server needs, or it fails with
        ' error 7007, and it drops names left by earlier runs, since the file sits beside the dll.
        File.WriteAllText(Path.Combine(Path.GetDirectoryName(GetType(LicClientConnection).Assembly.Location), Server & ".licnames"), "")
        LicenseRenamer.Init(Server)
    End Sub

    <Fact>
    Public Sub RenameKTMLicensesSetsTheNamesOfTheGivenVersion()
        ConnectToEmptyServer("VersionTest")
        LicenseRenamer.RenameKTMLicenses(4.0F)
        Assert.Equal("License 200 (KTMCursivePageRecognition)", LicenseRenamer.LicenseName(200))
        LicenseRenamer.RenameKTMLicenses(4.5F)
        Assert.Equal("KTM Cursive Full-page Recognition", LicenseRenamer.LicenseName(200))
        Assert.Equal("KTM Thin Client Server", LicenseRenamer.LicenseName(535))
        ' Version 4.5 still leaves 209 unset, while 5.0 names it below.
        Assert.Equal("License 209 (KTM5FieldsExtraction)", LicenseRenamer.LicenseName(209))
        LicenseRenamer.RenameKTMLicenses(5.0F)
        Assert.Equal("KTM Cursive Page Recognition", LicenseRenamer.LicenseName(200))
        Assert.Equal("KTM Web Server", LicenseRenamer.LicenseName(535))
        Assert.Equal("KTM 5-Fields Extraction", LicenseRenamer.LicenseName(209))
    End Sub

    <Fact>
    Public Sub LicenseNameAppendsTheEnumNameToAnUnsetOrForcedName()
        ConnectToEmptyServer("NameTest")
        LicenseRenamer.RenameLicense(181, "Pages")
        Assert.Equal("Pages", LicenseRenamer.LicenseName(181))
        ' Passing True appends the enum member name even to a name that has been set.
        Assert.Equal("Pages (KTMPageCount)", LicenseRenamer.LicenseName(181, True))
        Assert.Equal("License 186 (KTMProfessional)", LicenseRenamer.LicenseName(186))
    End Sub

    <Fact>
    Public Sub InitConnectsToTheNamedServerAndNotToTheDefaultOne()
        ConnectToEmptyServer("OtherServer")
        LicenseRenamer.RenameLicense(190, "Named on OtherServer")
        ' The empty name must connect to a server other than OtherServer, so the name set there
        ' does not show.
        LicenseRenamer.Init("")
        Assert.NotEqual("Named on OtherServer", LicenseRenamer.LicenseName(190))
        LicenseRenamer.Init("OtherServer")
        Assert.Equal("Named on OtherServer", LicenseRenamer.LicenseName(190))
    End Sub
End Class
