''' <summary>
''' Starts the server's own start code once for the whole run, with its database in a new
''' temporary folder, and logs in an administrator the way the client does.
''' </summary>
Public Class ServerFixture

    Public Shared ReadOnly DataFolder As String
    Public Shared ReadOnly ContainerRoot As String
    ''' <summary>The server's trial file, beside the Business assembly (its My.Application folder), shadow-copied or not.</summary>
    Public Shared ReadOnly Licence As String = Path.Combine(Path.GetDirectoryName(GetType(busOther).Assembly.Location), "versionconfig.dat")

    Shared Sub New()
        DataFolder = Path.Combine(Path.GetTempPath(), "GarroLiaTests" & Guid.NewGuid.ToString("N"))
        ContainerRoot = Path.Combine(DataFolder, "Store")
        Directory.CreateDirectory(ContainerRoot)
        AppDomain.CurrentDomain.SetData("DataDirectory", DataFolder)
        If File.Exists(Licence) Then File.Delete(Licence)
        ' Free ports, so runs side by side and a server started by hand do not collide.
        SharedItems.RemotingPortDocumentTransfer = FreePort()
        SharedItems.RemotingPortAccessRemote = FreePort()
        Dim config As String = Path.Combine(DataFolder, "GarroLia.Docs.Server.exe.config")
        File.WriteAllText(config, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GarroLia.Docs.Server.exe.config")) _
            .Replace("""55650""", """" & SharedItems.RemotingPortDocumentTransfer & """").Replace("""55651""", """" & SharedItems.RemotingPortAccessRemote & """"))
        GarroLia.Docs.Server.ServerProgram.Start(config)
        Dim users As New busUsers
        users.CreateUser("admin", "secret", False)
        users.ValidateLogin("admin", "secret")
        ' Renews the seat every 20 seconds, as the client's keep-alive does, so it does not lapse during the run.
        Dim seat As String = SharedItems.LoginUniqueID
        KeepAlive = New Threading.Timer(Sub() users.KeepLicUpToDate(seat), Nothing, 20000, 20000)
    End Sub

    Private Shared KeepAlive As Threading.Timer

    Private Shared Function FreePort() As Integer
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        FreePort = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
    End Function

    ''' <summary>Touching this runs the shared constructor once.</summary>
    Public Shared Sub Ensure()
    End Sub

End Class

<CollectionDefinition("Server", DisableParallelization:=True)>
Public Class ServerCollection
End Class
