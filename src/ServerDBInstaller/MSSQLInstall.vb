Imports Microsoft.SqlServer.Management.Smo

''' <summary>
''' The SQL Server choice of the wizard: creates the GarroLia-Docs database on the local SQL
''' Express instance named in the server's connection string, then the same tables as the compact
''' database, from the schema script that ships beside the server.
''' </summary>
Public Class MSSQLInstall

    Public Sub StartInstall()
        Dim srv As New Server("Localhost\SQLExpress")
        Dim db As Database = srv.Databases("GarroLia-Docs")
        If db Is Nothing Then
            db = New Database(srv, "GarroLia-Docs")
            db.Create()
        End If
        db.ExecuteNonQuery(IO.File.ReadAllText(IO.Path.Combine(My.Application.Info.DirectoryPath, "GarroLiaDocsDatabase.sql")))
    End Sub

End Class
