''' <summary>Users, containers and cabinets through the Business layer against the running server.</summary>
<Collection("Server")>
Public Class FoundationTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so Ensure runs before every test in this class.
    ''' </summary>
    Public Sub New()
        ServerFixture.Ensure()
    End Sub

    ''' <summary>
    ''' Loads every user and filters in memory; returns Nothing when no row matches, which lets a
    ''' test assert that a renamed user's old name is gone.
    ''' </summary>
    Private Shared Function FindUser(ByVal Name As String) As DataRow
        Dim dt As New DataTable
        Call New busUsers().GetUsers(dt)
        Return dt.Select("UserName = '" & Name & "'").FirstOrDefault()
    End Function

    <Fact>
    Public Sub LoginRefusesWrongPasswordAndDisabledAccount()
        Dim users As New busUsers
        users.CreateUser("clerk", "pw1", False)
        ' A wrong password is reported by returning -1, while a disabled account is reported by
        ' throwing an exception whose message contains "disabled", so both paths are checked.
        Assert.Equal(-1, users.ValidateLogin("clerk", "wrong"))
        Dim clerk As DataRow = FindUser("clerk")
        users.DisableUser(CInt(clerk("UserID")))
        Dim ex As Exception = Assert.Throws(Of Exception)(Sub() users.ValidateLogin("clerk", "pw1"))
        Assert.Contains("disabled", ex.Message)
        users.ValidateLogin("admin", "secret")
        users.LogOut()
    End Sub

    <Fact>
    Public Sub UsersAreCreatedEditedEnabledAndDisabled()
        Dim users As New busUsers
        users.CreateUser("typist", "pw", True)
        Dim typist As DataRow = FindUser("typist")
        Assert.True(CBool(typist("IsDisabled")))
        Dim id As Integer = CInt(typist("UserID"))
        users.EnableUser(id)
        Assert.False(CBool(FindUser("typist")("IsDisabled")))
        ' EditUser takes name, password and disabled flag first and the id last; the id stays the
        ' same across the rename.
        users.EditUser("typist2", "pw2", False, id)
        Assert.Null(FindUser("typist"))
        Assert.Equal(id, CInt(FindUser("typist2")("UserID")))
        users.DisableUser(id)
        Assert.True(CBool(FindUser("typist2")("IsDisabled")))
    End Sub

    <Fact>
    Public Sub ContainersAreAddedAndEdited()
        Dim cabinets As New busCabinets
        ' The results read as counts of rows changed: 1 for an existing container and 0 for id -1,
        ' which matches no container.
        Assert.Equal(1, cabinets.AddContainer("Archive", "/tmp/archive"))
        Dim dt As New DataTable
        cabinets.GetContainerList(dt)
        Dim row As DataRow = dt.Select("Name = 'Archive'").Single()
        Assert.Equal(1, cabinets.EditContainer(CInt(row("ContainerID")), "Archive 2", ServerFixture.ContainerRoot))
        Assert.Equal(0, cabinets.EditContainer(-1, "Nowhere", ServerFixture.ContainerRoot))
        cabinets.GetContainerList(dt)
        Assert.Equal(ServerFixture.ContainerRoot, dt.Select("Name = 'Archive 2'").Single()("DirectoryPath"))
    End Sub

    ''' <summary>A null travels as a database null and a number as a number, whatever the server's culture.</summary>
    <Fact>
    Public Sub ParameterValuesReachTheDatabaseAsNullsAndWithTheirType()
        Dim result As Integer
        ' The CASE yields 1 only when @v arrives at the engine as a SQL NULL rather than as text
        ' or an empty value.
        GarroLia.Docs.Framework.Data.datAccess.ExecSQLCE("SELECT CASE WHEN @v IS NULL THEN 1 ELSE 0 END", result, {New Data.SqlServerCe.SqlCeParameter("@v", DBNull.Value)})
        Assert.Equal(1, result)
        Dim culture As Globalization.CultureInfo = Globalization.CultureInfo.DefaultThreadCurrentCulture
        ' Under de-DE the decimal separator is a comma, so a value sent as culture-formatted text
        ' would read "0,25" and not cast to 25; the culture is put back in Finally so later tests
        ' keep theirs.
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            GarroLia.Docs.Framework.Data.datAccess.ExecSQLCE("SELECT CAST(@v * 100 AS INT)", result, {New Data.SqlServerCe.SqlCeParameter("@v", 0.25)})
        Finally
            Globalization.CultureInfo.DefaultThreadCurrentCulture = culture
        End Try
        ' 0.25 * 100 = 25, which holds only if the parameter kept its numeric type.
        Assert.Equal(25, result)
    End Sub

    <Fact>
    Public Sub CabinetIsCreatedRenamedAndDeleted()
        Dim cabinets As New busCabinets
        ' The asserts below show what a new cabinet starts with: three indexes, with the display
        ' index named "Name", two tabs and no folders.
        Dim id As Integer = TestData.NewCabinet("Clients")
        Dim info As busCabinets.CabinetInfo = cabinets.GetCabinetInfo(id)
        Dim indexes As New DataTable
        cabinets.GetCabinetIndexNames(id, indexes)
        Assert.Equal(3, indexes.Rows.Count)
        Assert.Equal("Name", indexes.Select("IndexID = " & info.DisplayIdx).Single()("Name"))
        Dim tabs As New DataTable
        Call New busTabs().GetTabs(id, tabs)
        Assert.Equal(2, tabs.Rows.Count)
        Assert.Equal(0, New busFolders().GetCabinetFolderCount(id))
        cabinets.RenameCabinet(id, "Customers")
        Assert.Equal("Customers", cabinets.GetCabinetInfo(id).Name)
        cabinets.DeleteCabinet(id)
        Dim list As New DataTable
        cabinets.GetCabinetList(list)
        Assert.Empty(list.Select("CabinetID = " & id))
        ' For a deleted cabinet, GetCabinetFolderCount throws rather than returning 0.
        Assert.ThrowsAny(Of Exception)(Function() New busFolders().GetCabinetFolderCount(id))
    End Sub

End Class
