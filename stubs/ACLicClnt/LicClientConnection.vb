' Stand-in for the connection class of the suite's license client (ACLicClnt.dll), which is not to
' be had here. It stands in for the license server too: each server keeps its license names in one
' plain text file, <server name>.licnames, in the folder of this dll, a line "<ID><Tab><name>" for
' each license whose name has been set.
Namespace Kofax.ASBU.ACLicClnt
    Public Class LicClientConnection
        Implements IDisposable

        Public Property MaxRetries As Integer
        ' The explicit server's name; Nothing for this machine's server.
        Private ServerName As String
        ' The connected server's file; Nothing before Init and after Dispose.
        Private ServerFile As String

        Public Sub SetExplicitServerName(ByVal Name As String)
            ServerName = Name
        End Sub

        ''' <summary>
        ''' Connects to the server. This machine's server is made when it has no file yet; an explicit
        ''' server must have one, or the connection fails with error 7007.
        ''' </summary>
        Public Sub Init()
            Dim FileName As String = Path.Combine(Path.GetDirectoryName(GetType(LicClientConnection).Assembly.Location), If(ServerName, Environment.MachineName) & ".licnames")
            If Not File.Exists(FileName) Then
                If ServerName IsNot Nothing Then Throw New Exception("Error 7007: the license server " & ServerName & " could not be found.")
                File.WriteAllText(FileName, "")
            End If
            ServerFile = FileName
        End Sub

        Public Sub SetLicenseName(ByVal ID As Integer, ByVal Name As String)
            Dim Names As Dictionary(Of Integer, String) = ReadNames()
            Names(ID) = Name
            File.WriteAllLines(ServerFile, Names.Select(Function(Entry) Entry.Key & vbTab & Entry.Value))
        End Sub

        ''' <summary>
        ''' The name set for the ID, or "License " followed by the ID when none is set.
        ''' </summary>
        Public Function GetSystemLicenseName(ByVal ID As Integer) As String
            Dim Name As String = Nothing
            If ReadNames().TryGetValue(ID, Name) Then Return Name
            Return "License " & ID
        End Function

        Private Function ReadNames() As Dictionary(Of Integer, String)
            If ServerFile Is Nothing Then Throw New InvalidOperationException("Not connected to a license server.")
            Dim Names As New Dictionary(Of Integer, String)
            For Each Line As String In File.ReadAllLines(ServerFile)
                Dim Fields() As String = Line.Split(New Char() {ControlChars.Tab}, 2)
                Names(CInt(Fields(0))) = Fields(1)
            Next
            Return Names
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ServerFile = Nothing
        End Sub
    End Class
End Namespace
