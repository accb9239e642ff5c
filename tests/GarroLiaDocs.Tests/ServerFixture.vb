''' <summary>
''' Starts the server's own start code once for the whole run, with its database in a new
''' temporary folder, and logs in an administrator the way the client does.
''' </summary>
Public Class ServerFixture

    Public Shared ReadOnly DataFolder As String
    Public Shared ReadOnly ContainerRoot As String

    Shared Sub New()
        DataFolder = Path.Combine(Path.GetTempPath(), "GarroLiaTests" & Guid.NewGuid.ToString("N"))
        ContainerRoot = Path.Combine(DataFolder, "Store")
        Directory.CreateDirectory(ContainerRoot)
        AppDomain.CurrentDomain.SetData("DataDirectory", DataFolder)
        Dim licence As String = Path.Combine(My.Application.Info.DirectoryPath, "versionconfig.dat")
        If File.Exists(licence) Then File.Delete(licence)
        GarroLia.Docs.Server.ServerProgram.Start(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GarroLia.Docs.Server.exe.config"))
        Dim users As New busUsers
        users.CreateUser("admin", "secret", False)
        users.ValidateLogin("admin", "secret")
    End Sub

    ''' <summary>Touching this runs the shared constructor once.</summary>
    Public Shared Sub Ensure()
    End Sub

End Class

<CollectionDefinition("Server", DisableParallelization:=True)>
Public Class ServerCollection
End Class
