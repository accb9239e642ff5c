' Tests that busFolders creates, lists, searches, edits and deletes folders, checking both the
' index values and the folder's directory on disk. NewFolder builds one Folder value per cabinet
' index, fills only the Name and Born indexes and sends the rest blank. It then calls CreateFolder
' and returns the new folder's id, and the other test classes reuse it. FolderOnDisk and
' IndexColumn turn ids and index names into the directory path and table column that the
' assertions read.
Imports GarroLia.Docs.Framework.Core.CommonClasses
Imports GarroLia.Docs.Framework.Core.CommomStructures

''' <summary>Folders through busFolders, as frmAddEditFolder and ucFolderList call it.</summary>
<Collection("Server")>
Public Class FolderTests

    Public Sub New()
        ServerFixture.Ensure()
    End Sub

    ''' <summary>One value per index as frmAddEditFolder sends them (the auto-ID one typed 2 and blank).</summary>
    Friend Shared Function NewFolder(ByVal CabinetID As Integer, ByVal Name As String, Optional ByVal Born As String = "2001-02-03") As Integer
        Dim indexes As New DataTable
        Call New busCabinets().GetCabinetIndexNames(CabinetID, indexes)
        Dim values As New List(Of Folder)
        For Each r As DataRow In indexes.Rows
            ' Name and Born get their values by index name. Every other index, such as the auto-ID
            ' one, gets an empty string.
            Dim value As String = If(r("Name").ToString = "Name", Name, If(r("Name").ToString = "Born", Born, ""))
            values.Add(New Folder With {.IndexID = CInt(r("IndexID")), .IndexType = CInt(r("Type")), .IndexValue = value})
        Next
        Return New busFolders().CreateFolder(CabinetID, values)
    End Function

    Friend Shared Function FolderOnDisk(ByVal CabinetID As Integer, ByVal FolderID As Integer) As String
        ' Example: cabinet 4, folder 2 gives the container root joined with DocContainer\C4\F2.
        Return Path.Combine(ServerFixture.ContainerRoot, "DocContainer", "C" & CabinetID, "F" & FolderID)
    End Function

    Private Shared Function IndexColumn(ByVal CabinetID As Integer, ByVal Name As String) As String
        Dim indexes As New DataTable
        Call New busCabinets().GetCabinetIndexNames(CabinetID, indexes)
        ' Single throws unless the cabinet has exactly one index with the given name.
        Return "IndexID" & indexes.Select("Name = '" & Name & "'").Single()("IndexID").ToString
    End Function

    <Fact>
    Public Sub FolderIsCreatedWithAutoIdTabRecordsAndItsFolderOnDisk()
        Dim cab As Integer = TestData.NewCabinet("Created")
        Dim first As Integer = NewFolder(cab, "Smith")
        Dim second As Integer = NewFolder(cab, "Jones")
        Dim dt As New DataTable
        Call New busFolders().GetFolder(cab, second, dt)
        Dim row As DataRow = dt.Rows(0)
        Assert.Equal("Jones", row(IndexColumn(cab, "Name")))
        ' The auto-ID index counts folders within the cabinet, so the second folder gets 2.
        Assert.Equal(2, CInt(row(IndexColumn(cab, "ID"))))
        Assert.Equal(SharedItems.UserID, CInt(row("CreatedBy")))
        Dim docs As New DataTable
        ' A new folder starts with two folder-type document rows, Bills and Letters, in that
        ' order.
        Call New busDocuments().GetDocumentRecords(cab, second, docs)
        Assert.Equal({"Bills", "Letters"}, docs.Rows.Cast(Of DataRow).Select(Function(r) r("Name").ToString).ToArray())
        Assert.All(docs.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(CInt(Document.enumDocumentType.Folder), CInt(r("Type"))))
        Assert.True(Directory.Exists(FolderOnDisk(cab, second)))
        Assert.Equal(2, New busFolders().GetCabinetFolderCount(cab))
    End Sub

    <Fact>
    Public Sub FolderWhoseFolderOnDiskCannotBeMadeIsReportedAsFailed()
        Dim cab As Integer = TestData.NewCabinet("Blocked")
        ' A file stands where the cabinet's folders go on disk, as when its storage is not there.
        Dim cabinetDir As String = Path.GetDirectoryName(FolderOnDisk(cab, 1))
        Directory.CreateDirectory(Path.GetDirectoryName(cabinetDir))
        ' A file with the cabinet directory's name means no folder directory can be made under it.
        File.WriteAllText(cabinetDir, "")
        Assert.ThrowsAny(Of Exception)(Function() NewFolder(cab, "Nowhere"))
    End Sub

    <Fact>
    Public Sub FolderWithABlankDateIsListed()
        Dim cab As Integer = TestData.NewCabinet("Undated")
        NewFolder(cab, "Nobody", "")
        Dim dt As New DataTable
        Call New busFolders().GetFolders(cab, New busCabinets().GetCabinetInfo(cab).DisplayIdx, "", 10, dt)
        ' A blank Born value comes back as 1 January 1900 in the listing.
        Assert.Equal(New Date(1900, 1, 1), CDate(dt.Rows(0)(IndexColumn(cab, "Born"))))
    End Sub

    <Fact>
    Public Sub FoldersAreSearchedByThePrimaryIndexCappedAndPaged()
        Dim cab As Integer = TestData.NewCabinet("Searched")
        Dim primary As Integer = New busCabinets().GetCabinetInfo(cab).DisplayIdx
        For Each name As String In {"Adams", "Allen", "Baker"}
            NewFolder(cab, name)
        Next
        Dim capped As New DataTable
        ' Two names start with "A", and the cap of 1 returns only one of them.
        Call New busFolders().GetFolders(cab, primary, "A", 1, capped)
        Assert.Equal(1, capped.Rows.Count)
        Dim paged As New DataTable
        ' The paged overload returns both matches and still leaves out "Baker", so matching is on
        ' the start of the name.
        Call New busFolders().GetFolders(cab, primary, "A", 1, 10, paged)
        ' The names are sorted before comparing, because row order is not part of the check.
        Assert.Equal({"Adams", "Allen"}, paged.Rows.Cast(Of DataRow).Select(Function(r) r("IndexID" & primary).ToString).OrderBy(Function(s) s).ToArray())
    End Sub

    <Fact>
    Public Sub FolderIndexValuesAreEdited()
        Dim cab As Integer = TestData.NewCabinet("Edited")
        Dim id As Integer = NewFolder(cab, "Old")
        Dim column As String = IndexColumn(cab, "Name")
        ' Substring(7) removes the seven letters of "IndexID", so "IndexID12" yields index 12.
        Dim values As New List(Of FolderIndex) From {New FolderIndex With {.IndexID = CInt(column.Substring(7)), .IndexValue = "New"}}
        Dim creator As Integer = SharedItems.UserID
        ' The edit runs as a different user, so CreatedBy and UpdatedBy can be told apart. The
        ' Finally block restores the shared UserID.
        SharedItems.UserID = creator + 100
        Try
            Call New busFolders().EditFolder(cab, id, values)
        Finally
            SharedItems.UserID = creator
        End Try
        Dim dt As New DataTable
        Call New busFolders().GetFolder(cab, id, dt)
        Assert.Equal("New", dt.Rows(0)(column))
        Assert.Equal(creator, CInt(dt.Rows(0)("CreatedBy")))
        Assert.Equal(creator + 100, CInt(dt.Rows(0)("UpdatedBy")))
    End Sub

    <Fact>
    Public Sub FolderIsDeletedWithItsDocumentsRowsAndFolderOnDisk()
        Dim cab As Integer = TestData.NewCabinet("Deleted")
        Dim id As Integer = NewFolder(cab, "Gone")
        Dim docID As Integer = DocumentTests.Import(cab, id, 100)
        ' The imported file must exist first, so its absence later is due to the delete.
        Assert.True(File.Exists(Path.Combine(FolderOnDisk(cab, id), "C" & cab & "D" & docID & ".txt")))
        Assert.True(New busFolders().DeleteFolder(cab, id))
        Dim dt As New DataTable
        Call New busFolders().GetFolder(cab, id, dt)
        Assert.Equal(0, dt.Rows.Count)
        ' The same table is refilled with the folder's document rows, which must all be gone.
        Call New busDocuments().GetDocumentRecords(cab, id, dt)
        Assert.Equal(0, dt.Rows.Count)
        Assert.False(Directory.Exists(FolderOnDisk(cab, id)))
    End Sub

End Class
