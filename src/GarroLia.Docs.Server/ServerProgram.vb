Imports System.Configuration
Imports System.Runtime.Remoting
Imports GarroLia.Docs.Framework.Data

''' <summary>
''' The server: reads its exe.config, opens (or first creates) the database, and publishes
''' busDocumentTransfer and dtAccessRemote as well-known Singletons on their TCP ports until stopped.
''' </summary>
Public Module ServerProgram

    Public Sub Main()
        Start(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile)
        Console.WriteLine("GarroLia Docs Server is serving. Stop it with Ctrl+C.")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>Sets the database from the config, creates it when missing, and registers the remoting objects.</summary>
    Public Sub Start(ByVal ConfigFile As String)
        Dim map As New ExeConfigurationFileMap With {.ExeConfigFilename = ConfigFile}
        SharedItems.SQLConnectionString = ConfigurationManager.OpenMappedExeConfiguration(map, ConfigurationUserLevel.None).AppSettings.Settings("SQLConnectionString").Value
        If SharedItems.SQLConnectionString.Contains(".sdf") Then
            SharedItems.DataConnType = SharedItems.DataConnectionType.SQLCE
            CreateDatabaseIfMissing()
        Else
            SharedItems.DataConnType = SharedItems.DataConnectionType.SQLSERVER
        End If
        RemotingConfiguration.Configure(ConfigFile, False)
    End Sub

    ''' <summary>Runs the schema script that ships beside the server when the compact database file does not exist.</summary>
    Private Sub CreateDatabaseIfMissing()
        Dim dataDirectory As String = If(TryCast(AppDomain.CurrentDomain.GetData("DataDirectory"), String), AppDomain.CurrentDomain.BaseDirectory)
        If File.Exists(Path.Combine(dataDirectory, "GarroLiaDocsDatabase.sdf")) Then Return
        Dim script As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GarroLiaDocsDatabase.sql"))
        Dim db As New dtAccessRemote
        For Each statement As String In script.Split(";"c)
            If statement.Trim.Length > 0 Then db.ExecSQLCeExecuteNonQuery(statement.Trim, Nothing, 90)
        Next
    End Sub

End Module
