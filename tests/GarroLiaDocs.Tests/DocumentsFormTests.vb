' UI tests that drive the real document forms instead of the business classes directly. Each
' instance makes its own cabinet and folder, opens frmDocuments on that cabinet, loads the
' folder's tree, and closes the form in Dispose. Node finds a tree node by document name across
' all levels through the recursive AllNodes. Run focuses a node and clicks the toolbar button
' named from the command text. Run relies on RunWithDialogs, which collects message texts and
' passes each opened window to an optional handler. Stored predicts the server file path from the
' document held in a node's Tag.
Imports System.Windows.Forms
Imports GarroLia.Docs.Framework.UI
Imports GarroLia.Docs.Framework.Core.CommonClasses

''' <summary>The documents panel, its forms, cabinet search, Save It, CSV folders and text extraction through the real forms.</summary>
<Collection("Server")>
Public Class DocumentsFormTests
    Implements IDisposable

    ''' <summary>
    ''' Cab, Fol and Docs are set once in the constructor and used by every test in this instance.
    ''' </summary>
    Private ReadOnly Cab As Integer
    Private ReadOnly Fol As Integer
    Private ReadOnly Docs As frmDocuments

    Public Sub New()
        ServerFixture.Ensure()
        ' The six GUID characters give each instance's cabinet a name unlike any earlier one.
        Cab = TestData.NewCabinet("Docs" & Guid.NewGuid.ToString("N").Substring(0, 6))
        Fol = FolderTests.NewFolder(Cab, "Smith")
        Docs = New frmDocuments(Cab, False, False)
        Docs.Show()
        ' The folder's documents are loaded before any test reads tlstDocuments. Tests that import
        ' through busDocuments call GetFolderDocs again or click Refresh, so the new rows show up.
        Docs.GetFolderDocs(Cab, Fol, -1)
    End Sub

    ''' <summary>
    ''' xUnit calls Dispose after each test, so every test starts with a newly opened frmDocuments.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Docs.Close()
    End Sub

    Private Function Node(ByVal Name As String) As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' Nodes are matched on the Document in their Tag, so every node is expected to carry one.
        ' A missing name yields Nothing, which the delete test uses to prove removal.
        Return AllNodes(Docs.tlstDocuments.Nodes).FirstOrDefault(Function(n) CType(n.Tag, Document).Name = Name)
    End Function

    Private Shared Function AllNodes(ByVal nodes As DevExpress.XtraTreeList.Nodes.TreeListNodes) As IEnumerable(Of DevExpress.XtraTreeList.Nodes.TreeListNode)
        ' The tree is flattened depth-first with each node before its children: a top node, then
        ' everything under it, then the next top node.
        Return nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode).SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
    End Function

    ''' <summary>Selects the named document and clicks the toolbar item, handling the windows it opens.</summary>
    Private Function Run(ByVal Name As String, ByVal Command As String, Optional ByVal answer As DialogResult = DialogResult.OK, Optional ByVal handler As Action(Of Form) = Nothing) As List(Of String)
        ' A Nothing name clears the focus so a command runs with no document selected.
        Docs.tlstDocuments.SetFocusedNode(If(Name Is Nothing, Nothing, Node(Name)))
        ' The button name is "tsb" plus the command with spaces removed, for example "Check In"
        ' becomes "tsbCheckIn" and "New Sub Folder" becomes "tsbNewSubFolder".
        Return RunWithDialogs(Sub() Docs.tsDocuments.Items("tsb" & Command.Replace(" ", "")).PerformClick(), answer, handler)
    End Function

    Private Function Stored(ByVal Name As String) As String
        Dim d = CType(Node(Name).Tag, Document)
        ' The document's own Extension is used, so this works for .png and .rtf imports as well as
        ' .txt.
        Return Path.Combine(FolderTests.FolderOnDisk(Cab, Fol), "C" & Cab & "D" & d.DocumentID & "." & d.Extension)
    End Function

    ''' <summary>
    ''' The default text "hello" is 5 bytes. Callers pass the extension with its leading dot.
    ''' </summary>
    Private Shared Function NewFile(ByVal Ext As String, Optional ByVal Text As String = "hello") As String
        Dim f = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & Ext)
        File.WriteAllText(f, Text)
        Return f
    End Function

    <Fact>
    Public Sub ImportListsRenamedDocumentsWithAttachmentsAndDeletesTheSource()
        ' A new folder starts with exactly two sub-folder entries, listed in this order.
        Assert.Equal({"Bills", "Letters"}, AllNodes(Docs.tlstDocuments.Nodes).Select(Function(n) n.GetValue("tcolName").ToString).ToArray())
        Dim source = NewFile(".txt")
        Dim importForm As frmDocumentImport = Nothing
        ' The handler keeps the import form when it opens and leaves it open. It closes the next
        ' window that opens, then fills the import form and presses Import. Any message box is
        ' answered with Cancel.
        Run("Letters", "Import", DialogResult.Cancel, Sub(f)
                                                          If TypeOf f Is frmDocumentImport Then importForm = CType(f, frmDocumentImport) : Return
                                                          f.Close()
                                                          ' Each appended row gives the source path and the
                                                          ' name the document is stored under.
                                                          Dim n = importForm.tlstItems.AppendNode(Nothing, Nothing)
                                                          n.SetValue("tcolName", source) : n.SetValue("tcolFileName", "Contract")
                                                          importForm.chkDeleteSourceDocs.Checked = True
                                                          importForm.btnImport.PerformClick()
                                                      End Sub)
        ' The import lands under the focused sub-folder, so Contract's parent node is Letters.
        Assert.Equal("Letters", CType(Node("Contract").ParentNode.Tag, Document).Name)
        Assert.False(File.Exists(source))
        ' The server copy keeps the source text even though the source was deleted.
        Assert.Equal("hello", File.ReadAllText(Stored("Contract")))
    End Sub

    <Fact>
    Public Sub SubFolderRenameAndPropertiesGoThroughTheirForms()
        Run("Bills", "New Sub Folder", , Sub(f)
                                             CType(f, frmAddSubFolder).txtNewSubFolderName.Text = "2024"
                                             CType(f, frmAddSubFolder).btnCreate.PerformClick()
                                         End Sub)
        ' The new entry is stored as a folder-type document nested under the Bills node that was
        ' focused.
        Assert.Equal(Document.enumDocumentType.Folder, CType(Node("2024").Tag, Document).Type)
        Assert.Equal("Bills", CType(Node("2024").ParentNode.Tag, Document).Name)
        Run("2024", "Rename", , Sub(f)
                                    CType(f, frmEditRecord).txtDocumentName.Text = "Year 2024"
                                    CType(f, frmEditRecord).btnEdit.PerformClick()
                                End Sub)
        Assert.NotNull(Node("Year 2024"))
        ' The import goes straight through busDocuments, so the tree only shows it after Refresh
        ' is clicked.
        DocumentTests.Import(Cab, Fol, 3000)
        Docs.tsDocuments.Items("tsbRefresh").PerformClick()
        Dim size As String = Nothing
        Run("Doc3000", "Properties", , Sub(f)
                                           size = CType(f, frmDocProperties).lblSize.Text
                                           f.Close()
                                       End Sub)
        ' 3000 bytes is 3000 / 1024 = 2.93 KB, shown to one decimal place as "2.9 KB".
        Assert.Equal("2.9 KB", size)
    End Sub

    <Fact>
    Public Sub OpenFetchesTheFileAndPreviewShowsImagesAndOfficeFiles()
        ' The .tmp file NewFile writes is left as is, and only its name with a .png extension is
        ' used for the bitmap.
        Dim png = Path.ChangeExtension(NewFile(".tmp"), ".png")
        Using b As New Drawing.Bitmap(8, 8) : b.Save(png, Drawing.Imaging.ImageFormat.Png) : End Using
        ' Passing True deletes the source file after import, as Import does in DocumentTests.
        Call New busDocuments().ImportDocument(png, Cab, Fol, "Picture", SharedItems.UserID, True, 0)
        Call New busDocuments().ImportDocument(NewFile(".rtf", "{\rtf1 Memo text\par}"), Cab, Fol, "Memo", SharedItems.UserID, True, 0)
        Docs.GetFolderDocs(Cab, Fol, -1)
        Dim messages = Run("Picture", "Open")
        ' Open fetches a viewing copy into the application data folder, named with the
        ' "FXPS-View-" prefix before the stored file name.
        Assert.True(File.Exists(Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "GarroLiaDocs", "FXPS-View-" & Path.GetFileName(Stored("Picture")))))
        ' PreviewEnabled is shared, so it is saved here and restored in Finally.
        Dim was = SharedItems.PreviewEnabled
        Try
            ' One click must flip the setting. If that turned preview off, a second click turns it
            ' back on for the checks below.
            Docs.tsbPreview.PerformClick()
            Assert.Equal(Not was, SharedItems.PreviewEnabled)
            If Not SharedItems.PreviewEnabled Then Docs.tsbPreview.PerformClick()
            Docs.tlstDocuments.SetFocusedNode(Node("Memo"))
            ' Focusing the RTF document must put AxFramerControl1 first in the preview panel, and
            ' the panel must show the memo's text.
            Assert.Same(Docs.IPreview.AxFramerControl1, Docs.IPreview.Controls(0))
            Assert.Contains("Memo text", Docs.IPreview.AxFramerControl1.Controls(0).Text)
            Docs.tlstDocuments.SetFocusedNode(Node("Picture"))
            ' Focusing the picture must swap an image viewer into the same first slot.
            Assert.IsType(Of Vintasoft.Imaging.ImageViewer)(Docs.IPreview.Controls(0))
        Finally
            SharedItems.PreviewEnabled = was
        End Try
    End Sub

    <Fact>
    Public Sub CheckInSendsTheWorkingCopyBackAndUndoKeepsTheServersFile()
        DocumentTests.Import(Cab, Fol, 100)
        Docs.GetFolderDocs(Cab, Fol, -1)
        ' Checking in a document that was never checked out only produces this message.
        Assert.Contains("The document is not checked out to you.", Run("Doc100", "Check In"))
        Dim original = File.ReadAllBytes(Stored("Doc100"))
        ' The working copy sits in the application data folder under the stored file name, without
        ' the viewing prefix.
        Dim local = Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "GarroLiaDocs", Path.GetFileName(Stored("Doc100")))
        Run("Doc100", "Check Out")
        Assert.Equal("Yes", Node("Doc100").GetValue("tcolCheckedOut"))
        ' The six characters of "edited" are appended to the 100-byte working copy.
        File.AppendAllText(local, "edited")
        Run("Doc100", "Undo Check Out")
        ' Undo leaves the server file byte for byte as before, and the size column still reads
        ' "100 bytes".
        Assert.Equal(original, File.ReadAllBytes(Stored("Doc100")))
        Assert.Equal("100 bytes", Node("Doc100").GetValue("tcolSize"))
        Run("Doc100", "Check Out")
        File.AppendAllText(local, "edited")
        Run("Doc100", "Check In")
        Assert.False(File.Exists(local))
        Assert.Equal("", Node("Doc100").GetValue("tcolCheckedOut"))
        ' After check-in the server file holds the working copy: 100 + 6 = 106 bytes.
        Assert.Equal(106, New FileInfo(Stored("Doc100")).Length)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheDocumentAndItsFile()
        DocumentTests.Import(Cab, Fol, 50)
        Docs.GetFolderDocs(Cab, Fol, -1)
        ' The path is taken before deleting, because Stored needs the node that deletion removes.
        Dim stored = Me.Stored("Doc50")
        ' The confirmation is answered Yes. The returned messages must include its question, with
        ' the document's name quoted.
        Assert.Contains("Delete ""Doc50"" and its file?", Run("Doc50", "Delete", DialogResult.Yes))
        Assert.Null(Node("Doc50"))
        Assert.False(File.Exists(stored))
    End Sub

    <Fact>
    Public Sub CabinetSearchFindsByNameInChosenCabinetsAndOpens()
        DocumentTests.Import(Cab, Fol, 70)
        ' The other cabinet gets a document with the same name, Doc70, so Single below proves that
        ' the unselected cabinet is left out.
        Dim other = TestData.NewCabinet("Other" & Cab)
        DocumentTests.Import(other, FolderTests.NewFolder(other, "Jones"), 70)
        Dim search As New frmCabinetSearch
        search.Show()
        search.tlstSearchCabinets.Selection.Add(AllNodes(search.tlstSearchCabinets.Nodes).First(Function(n) CInt(n.Tag) = Cab))
        ' "oc7" matches part of "Doc70", so the search matches text inside a name, not only at its
        ' start.
        search.txtDocumentName.Text = "oc7"
        search.btnSearch.PerformClick()
        Dim found = AllNodes(search.tlstDocuments.Nodes).Single()
        Assert.Equal(Cab, CType(found.Tag, Document).CabinetID)
        search.tlstDocuments.SetFocusedNode(found)
        RunWithDialogs(Sub() ClientTests.ClickBar(search, "Open"))
        ' Opening from search writes the same "FXPS-View-" copy as the documents panel does.
        Assert.True(File.Exists(Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "GarroLiaDocs", "FXPS-View-C" & Cab & "D" & CType(found.Tag, Document).DocumentID & ".txt")))
        search.Close()
    End Sub

    <Fact>
    Public Sub SaveItFilesTheDroppedFileIntoAChosenSubFolder()
        Dim dropped = NewFile(".txt", "dropped")
        Dim saveIt As New frmSaveIt(dropped)
        saveIt.Show()
        saveIt.SetInfo(Cab, Fol)
        ' Checking File As Attachment makes the flow ask which document or sub-folder to attach
        ' to.
        saveIt.chkFileAsAttachment.Checked = True
        ClientTests.ClickBar(saveIt, "Select Folder")
        ' Select Folder embeds a frmDocuments in PanelControl1, and it must be the only one there.
        Dim picker = saveIt.PanelControl1.Controls.OfType(Of frmDocuments).Single()
        picker.tlstDocuments.SetFocusedNode(AllNodes(picker.tlstDocuments.Nodes).First(Function(n) CType(n.Tag, Document).Name = "Bills"))
        ClientTests.ClickBar(saveIt, "Attach To")
        Assert.Equal("Attaching to Sub Folder: Bills", saveIt.lblGoing2Attach2.Text)
        ' The File caption is padded with spaces exactly as the bar item shows it, because
        ' ClickBar matches the caption text.
        RunWithDialogs(Sub() ClientTests.ClickBar(saveIt, "    File    "))
        Assert.False(File.Exists(dropped))
        Docs.GetFolderDocs(Cab, Fol, -1)
        ' The document is named after the dropped file without its extension, and it sits under
        ' the chosen sub-folder.
        Assert.Equal("Bills", CType(Node(Path.GetFileNameWithoutExtension(dropped)).ParentNode.Tag, Document).Name)
    End Sub

    <Fact>
    Public Sub SaveItBackFromTheFileStepOfANewDocumentReturnsToTheFolders()
        Dim dropped = NewFile(".txt", "dropped")
        Dim saveIt As New frmSaveIt(dropped)
        saveIt.Show()
        saveIt.SetInfo(Cab, Fol)
        ' With attachment unchecked, Select Folder moves straight on to the File step.
        saveIt.chkFileAsAttachment.Checked = False
        ' The folder list's pager has a "Next" of its own, so Save It's button is clicked directly.
        GetType(DevExpress.XtraBars.BarItem).GetMethod("RaiseItemClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(saveIt.barbtnSelect, Nothing)
        ' The select button doubles as the step button, and its caption shows which step is
        ' current.
        Assert.Equal("    File    ", saveIt.barbtnSelect.Caption)
        ' Going back must raise no messages and restore the first step's caption and the
        ' attachment checkbox.
        Assert.Empty(RunWithDialogs(Sub() ClientTests.ClickBar(saveIt, "       Back       ")))
        Assert.Equal("Select Folder", saveIt.barbtnSelect.Caption)
        Assert.True(saveIt.chkFileAsAttachment.Visible)
        ClientTests.ClickBar(saveIt, "Select Folder")
        RunWithDialogs(Sub() ClientTests.ClickBar(saveIt, "    File    "))
        ' Going forward again and filing still saves the dropped file and deletes it.
        Assert.False(File.Exists(dropped))
    End Sub

    <Fact>
    Public Sub CsvRowsBecomeFoldersWithTheMappedIndexes()
        ' The header row and two data rows are separated by vbLf, and the file ends with a
        ' newline.
        Dim csv = NewFile(".csv", "Name,Born" & vbLf & "Brown,1990-01-02" & vbLf & "Green,1985-05-06" & vbLf)
        Dim form As New frmImportFolders
        form.Show()
        form.lupCabients.EditValue = Cab
        form.txtSourceFilePath.Text = csv
        ' Marking the first row as a header keeps "Name,Born" from becoming a folder.
        form.chkFirstRowIsHeader.Checked = True
        Dim indexes As New DataTable
        Call New busCabinets().GetCabinetIndexNames(Cab, indexes)
        ' The column list as the Jet header read fills it, mapped to the cabinet's indexes.
        For Each col In {"Name", "Born"}
            Dim n = form.TreeList1.AppendNode(Nothing, Nothing)
            n.SetValue("tcolCSVValue", col)
            ' Each CSV column is mapped to the cabinet index with the same name, by that index's
            ' IndexID.
            n.SetValue("tcolFilerExpressIndex", indexes.Select("Name = '" & col & "'").Single()("IndexID"))
        Next
        ' Two data rows give two new folders, reported in this message.
        Assert.Contains("2 folder(s) created.", RunWithDialogs(Sub() form.btnImport.PerformClick()))
        Dim all As New DataTable
        Call New busFolders().GetAllFolders(Cab, all)
        ' Folder tables name each index column "IndexID" followed by the index's id.
        Dim nameCol = "IndexID" & indexes.Select("Name = 'Name'").Single()("IndexID").ToString
        ' The sorted names are the constructor's folder plus the two CSV rows, which shows the
        ' header row was skipped.
        Assert.Equal({"Brown", "Green", "Smith"}, all.Rows.Cast(Of DataRow).Select(Function(r) r(nameCol).ToString).OrderBy(Function(s) s).ToArray())
        form.Close()
    End Sub

    <Fact>
    Public Sub FullTextSearchReturnsTheTextOfAFileFromTheServer()
        Dim form As New frmFullTextSearch
        form.Show()
        ' The path of an RTF file is typed into TextBox1, and Button1 asks for its text, which
        ' must appear in RichTextBox1.
        form.TextBox1.Text = NewFile(".rtf", "{\rtf1 Extracted words\par}")
        form.Button1.PerformClick()
        Assert.Contains("Extracted words", form.RichTextBox1.Text)
        form.Close()
    End Sub

End Class
