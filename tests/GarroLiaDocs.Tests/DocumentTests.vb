' Tests that busDocuments stores, returns, checks out, edits, deletes, attaches, copies and moves
' documents against the shared server fixture. Each test makes a fresh cabinet and folder through
' TestData and FolderTests and imports generated bytes through Import. It then checks two things:
' the document record read back through Doc or Records, and the file at the path Stored predicts
' inside the folder's directory. Content is compared against a fresh call to Bytes rather than a
' kept copy, which works because Bytes is seeded by its size. The last two tests cover busOther's
' file, hash and registry helpers.
Imports GarroLia.Docs.Framework.Core.CommonClasses

''' <summary>Documents through busDocuments, with files moving between this process and the server's store.</summary>
<Collection("Server")>
Public Class DocumentTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so the fixture is ensured before each one,
    ''' whichever test runs first.
    ''' </summary>
    Public Sub New()
        ServerFixture.Ensure()
    End Sub

    ''' <summary>
    ''' Random is seeded with Size, so Bytes(30) returns the same 30 bytes on every call, and tests
    ''' regenerate the expected content instead of holding on to it. Size 0 declares data(-1), an
    ''' empty array.
    ''' </summary>
    Private Shared Function Bytes(ByVal Size As Integer) As Byte()
        Dim data(Size - 1) As Byte
        Call New Random(Size).NextBytes(data)
        Return data
    End Function

    ''' <summary>Imports a .txt file of Size bytes as frmSaveIt does (source deleted) and returns its id.</summary>
    Friend Shared Function Import(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal Size As Integer, Optional ByVal AttachedToID As Integer = 0) As Integer
        ' A GUID name keeps concurrent imports from sharing a temp file. The .txt extension
        ' matters because Stored expects the server copy to end in .txt.
        Dim source As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".txt")
        File.WriteAllBytes(source, Bytes(Size))
        ' The document is named "Doc" plus its size, so a 100-byte import is listed as "Doc100".
        ' The form tests find documents by that name.
        Return New busDocuments().ImportDocument(source, CabinetID, FolderID, "Doc" & Size, SharedItems.UserID, True, AttachedToID)
    End Function

    Private Shared Function Stored(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal DocumentID As Integer) As String
        ' Example: cabinet 3, folder 5, document 12 gives the folder's directory joined with
        ' "C3D12.txt".
        Return Path.Combine(FolderTests.FolderOnDisk(CabinetID, FolderID), "C" & CabinetID & "D" & DocumentID & ".txt")
    End Function

    Private Shared Function Doc(ByVal DocumentID As Integer) As Document
        Return New busDocuments().GetDocumentRecord(DocumentID)
    End Function

    Private Shared Function Records(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal AttachedToID As Integer) As DataRow()
        Dim dt As New DataTable
        Call New busDocuments().GetDocumentRecords(CabinetID, FolderID, AttachedToID, dt)
        ' Only rows whose Type is 0 are returned, so the Single and Empty checks below count those
        ' rows alone.
        Return dt.Select("Type = 0")
    End Function

    <Theory>
    <InlineData(600)>
    <InlineData(2500)>
    Public Sub ImportedDocumentComesBackWholeOrInChunks(ByVal Size As Integer)
        ' ChunkSize is shared static state, so it is saved here and put back in Finally even when
        ' an assertion fails.
        Dim chunk As Integer = SharedItems.ChunkSize
        ' With 1000-byte chunks, 600 bytes travel in one chunk and 2500 bytes in three (1000,
        ' 1000, 500), so both inline cases exercise the whole and chunked paths.
        SharedItems.ChunkSize = 1000
        Try
            Dim cab As Integer = TestData.NewCabinet("Import" & Size)
            Dim folder As Integer = FolderTests.NewFolder(cab, "Files")
            Dim id As Integer = Import(cab, folder, Size)
            Assert.Equal(Bytes(Size), File.ReadAllBytes(Stored(cab, folder, id)))
            ' The desktop path from GetFolderPath may not exist on the test machine, and creating
            ' it first keeps any fetch below from failing for that reason.
            Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
            ' Every GetDocumentType value is fetched in turn. Each copy is deleted before the next
            ' kind runs, so no leftover file can satisfy a later read.
            For Each kind As busDocuments.GetDocumentType In [Enum].GetValues(GetType(busDocuments.GetDocumentType))
                Dim copy As String = New busDocuments().GetDocument(Doc(id), kind)
                Assert.Equal(Bytes(Size), File.ReadAllBytes(copy))
                File.Delete(copy)
            Next
        Finally
            SharedItems.ChunkSize = chunk
        End Try
    End Sub

    <Fact>
    Public Sub DocumentIsCheckedOutCheckedInAndCheckOutUndone()
        Dim cab As Integer = TestData.NewCabinet("CheckOut")
        Dim folder As Integer = FolderTests.NewFolder(cab, "Files")
        Dim id As Integer = Import(cab, folder, 100)
        Dim bd As New busDocuments
        Assert.True(bd.CheckOutDocument(Doc(id)))
        Assert.True(Doc(id).CheckedOut)
        ' A second check-out of a document that is already checked out must throw. Assert.Throws
        ' demands exactly Exception, not a derived type.
        Assert.Throws(Of Exception)(Function() bd.CheckOutDocument(Doc(id)))
        ' With the CheckOut kind, GetDocument returns the path of the local working copy that
        ' CheckInDocument later sends back.
        Dim local As String = bd.GetDocument(Doc(id), busDocuments.GetDocumentType.CheckOut)
        File.WriteAllText(local, "edited")
        ' Check-in must clear the flag, remove the local copy and leave its edited text in the
        ' server's file, as the next three asserts show.
        Assert.True(bd.CheckInDocument(Doc(id)))
        Assert.False(Doc(id).CheckedOut)
        Assert.False(File.Exists(local))
        Assert.Equal("edited", File.ReadAllText(Stored(cab, folder, id)))

        ' A second round proves that undo discards local edits: the server file still reads
        ' "edited" and the working copy is gone.
        bd.CheckOutDocument(Doc(id))
        local = bd.GetDocument(Doc(id), busDocuments.GetDocumentType.CheckOut)
        File.WriteAllText(local, "discarded")
        Assert.True(bd.UndoCheckDocument(Doc(id)))
        Assert.False(Doc(id).CheckedOut)
        Assert.False(File.Exists(local))
        Assert.Equal("edited", File.ReadAllText(Stored(cab, folder, id)))
    End Sub

    <Fact>
    Public Sub DocumentIsRenamed()
        Dim cab As Integer = TestData.NewCabinet("Rename")
        Dim id As Integer = Import(cab, FolderTests.NewFolder(cab, "Files"), 10)
        Dim d As Document = Doc(id)
        d.Name = "Renamed"
        ' The record is re-read after EditDocument, so the rename is seen as stored, not only on
        ' the local object.
        Call New busDocuments().EditDocument(d)
        Assert.Equal("Renamed", Doc(id).Name)
    End Sub

    <Fact>
    Public Sub DocumentIsDeletedWithItsFile()
        Dim cab As Integer = TestData.NewCabinet("DeleteDoc")
        Dim folder As Integer = FolderTests.NewFolder(cab, "Files")
        Dim id As Integer = Import(cab, folder, 10)
        Assert.True(New busDocuments().DeleteDocument(Doc(id)))
        ' After deletion GetDocumentRecord returns Nothing for the id, and the stored file is
        ' removed too.
        Assert.Null(Doc(id))
        Assert.False(File.Exists(Stored(cab, folder, id)))
    End Sub

    <Fact>
    Public Sub AttachmentsAreSetCountedAndSetToZero()
        Dim cab As Integer = TestData.NewCabinet("Attach")
        Dim folder As Integer = FolderTests.NewFolder(cab, "Files")
        Dim parent As Integer = Import(cab, folder, 10)
        ' The child is imported with the parent's id as AttachedToID, which makes the count below
        ' exactly 1.
        Dim child As Integer = Import(cab, folder, 20, parent)
        Dim bd As New busDocuments
        Assert.Equal(1, bd.GetDocumentRecordAttachementCount(cab, folder, parent))
        ' Setting the parent id to 0 detaches the child, so the parent's count drops to 0.
        bd.SetDocumentParentID(child, 0)
        Assert.Equal(0, bd.GetDocumentRecordAttachementCount(cab, folder, parent))
        bd.SetDocumentParentID(child, parent)
        ' Records filtered by the parent's id must hold exactly this one child once it is
        ' reattached.
        Assert.Equal(child, CInt(Records(cab, folder, parent).Single()("DocumentID")))
        ' SetDocumentAttachmentsToZero detaches every attachment of the parent in the cabinet,
        ' bringing the count back to 0.
        bd.SetDocumentAttachmentsToZero(cab, parent)
        Assert.Equal(0, bd.GetDocumentRecordAttachementCount(cab, folder, parent))
    End Sub

    <Fact>
    Public Sub DocumentIsCopiedWithAndWithoutAttachments()
        Dim cab As Integer = TestData.NewCabinet("Copy")
        Dim source As Integer = FolderTests.NewFolder(cab, "From")
        Dim target As Integer = FolderTests.NewFolder(cab, "To")
        Dim parent As Integer = Import(cab, source, 30)
        Import(cab, source, 40, parent)
        Dim bd As New busDocuments
        ' CopyDocument returns the new document's id in the target folder. The last argument, 0,
        ' leaves the copy unattached.
        Dim plain As Integer = bd.CopyDocument(Doc(parent), cab, target, 0)
        Assert.Equal(Bytes(30), File.ReadAllBytes(Stored(cab, target, plain)))
        ' A plain copy brings no attachments: nothing in the target is attached to the new id.
        Assert.Empty(Records(cab, target, plain))
        Dim withAttachments As Integer = bd.CopyDocumentAndItsAttachments(Doc(parent), cab, target, 0)
        Assert.Equal(Bytes(30), File.ReadAllBytes(Stored(cab, target, withAttachments)))
        ' Single fails unless the 40-byte attachment was copied exactly once and attached to the
        ' new parent.
        Dim attachment As Integer = CInt(Records(cab, target, withAttachments).Single()("DocumentID"))
        Assert.Equal(Bytes(40), File.ReadAllBytes(Stored(cab, target, attachment)))
    End Sub

    <Fact>
    Public Sub CopyIntoAFolderWhoseFolderOnDiskIsGoneFailsAndLeavesNoRecord()
        Dim cab As Integer = TestData.NewCabinet("CopyFails")
        Dim source As Integer = FolderTests.NewFolder(cab, "From")
        Dim target As Integer = FolderTests.NewFolder(cab, "To")
        Dim id As Integer = Import(cab, source, 30)
        ' Removing the target folder's directory makes the file copy fail after the record could
        ' have been written.
        Directory.Delete(FolderTests.FolderOnDisk(cab, target))
        Assert.ThrowsAny(Of Exception)(Function() New busDocuments().CopyDocument(Doc(id), cab, target, 0))
        ' No row in the target folder shows that the failed copy left no record behind. ThrowsAny
        ' above accepts any exception type.
        Assert.Empty(Records(cab, target, 0))
    End Sub

    <Fact>
    Public Sub DocumentIsMovedToAnotherFolder()
        Dim cab As Integer = TestData.NewCabinet("Move")
        Dim source As Integer = FolderTests.NewFolder(cab, "From")
        Dim target As Integer = FolderTests.NewFolder(cab, "To")
        Dim id As Integer = Import(cab, source, 50)
        Call New busDocuments().MoveDocument(Doc(id), cab, target, 0)
        ' A move removes the original record and the source file, and the document reappears in
        ' the target under an id read from Records, which may differ from the old one.
        Assert.Null(Doc(id))
        Assert.False(File.Exists(Stored(cab, source, id)))
        Dim moved As Integer = CInt(Records(cab, target, 0).Single()("DocumentID"))
        Assert.Equal(Bytes(50), File.ReadAllBytes(Stored(cab, target, moved)))
    End Sub

    <Fact>
    Public Sub UploadHelpersWriteAFileAndHashItWithTwoDigitsAByte()
        Dim name As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".txt")
        Dim other As New busOther
        ' ConvertByteArrayToFile writes the three ASCII bytes to the temp file and reports success
        ' with True.
        Assert.True(other.ConvertByteArrayToFile(name, System.Text.Encoding.ASCII.GetBytes("abc")))
        ' The MD5 of "abc" holds the byte 01, which gives "01" like any other byte.
        Assert.Equal("900150983CD24FB0D6963F7D28E17F72", other.GetMD5Hash(name))
        File.Delete(name)
    End Sub

    <Fact>
    Public Sub OfficeBrowserFlagsAreWrittenAsNumbers()
        ' Mono keeps the machine's registry in a folder; this run keeps it beside its data.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(ServerFixture.DataFolder, "registry"))
        ' MakeOfficeOpenInsideBrowser is expected to write the BrowserFlags value checked below.
        Call New busOther().MakeOfficeOpenInsideBrowser()
        ' OpenSubKey returns Nothing when the key is absent, so a missing key fails the test at
        ' GetValueKind.
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Classes\Excel.Sheet.8")
            Assert.Equal(Microsoft.Win32.RegistryValueKind.DWord, key.GetValueKind("BrowserFlags"))
            ' A VB hex literal with the top bit set is an Integer, which matches the boxed Integer
            ' a DWord value is read back as, so Equal compares like types.
            Assert.Equal(&H80000A00, key.GetValue("BrowserFlags"))
        End Using
    End Sub

End Class
