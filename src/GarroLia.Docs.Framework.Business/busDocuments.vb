Imports GarroLia.Docs.Framework.Data
Imports GarroLia.Docs.Framework.Core
Imports GarroLia.Docs.Framework.Core.CommonClasses
Imports System.Text

''' <summary>
''' Holds no state of its own apart from the FileTransport event, and each method creates the data
''' and business helpers it needs per call.
''' </summary>
Public Class busDocuments

#Region " Shell API Delete to Recycle Support "

    ' Define the APIStructure in which passes required params.
    Private Structure SHFILEOPSTRUCT
        Public hwnd As Integer
        Public wFunc As Integer
        ''' <summary>
        ''' Read by the shell as a list of paths, each ended by a null character, with one more null
        ''' closing the list.
        ''' </summary>
        Public pFrom As String
        Public pTo As String
        Public fFlags As Short
        Public fAnyOperationsAborted As Boolean
        Public hNameMappings As Integer
        Public lpszProgressTitle As String
    End Structure

    ''' <summary>
    ''' FO_DELETE selects the delete operation, FOF_ALLOWUNDO sends deleted files to the Recycle Bin
    ''' instead of removing them for good, and FOF_NOCONFIRMATION suppresses the shell's prompt.
    ''' </summary>
    Private Const FO_DELETE As Short = &H3
    Private Const FOF_ALLOWUNDO As Short = &H40
    Private Const FOF_NOCONFIRMATION As Short = &H10

    ''' <summary>
    ''' The ANSI entry point is used, so the structure's strings are marshalled as ANSI text, which
    ''' is the Declare default.
    ''' </summary>
    Private Declare Function SHFileOperation Lib "shell32.dll" Alias "SHFileOperationA" (ByRef lpFileOp As SHFILEOPSTRUCT) As Integer

    ''' <summary>
    ''' Writes the associated program's path into sResult and returns a value above 32 on success,
    ''' or a smaller error code.
    ''' </summary>
    Private Declare Function FindExecutable Lib "shell32" Alias "FindExecutableA" (ByVal lpFile As String, ByVal lpDirectory As String, ByVal sResult As StringBuilder) As Integer

    ''' <summary>
    ''' Send file to the recycles bin.
    ''' </summary>
    ''' <param name="sPath">Full path to file</param>
    Public Sub SendFileToRecycle(ByVal sPath As String)
        Dim SHFileOp As SHFILEOPSTRUCT
        ' A path that does not exist is skipped without any error or result.
        If IO.File.Exists(sPath) Then
            SHFileOp.wFunc = FO_DELETE
            ' The added Chr(0), plus the terminator that marshalling appends, gives the double
            ' null the shell needs to find the end of the list.
            SHFileOp.pFrom = sPath & Chr(0)
            SHFileOp.pTo = Chr(0)
            SHFileOp.fFlags = FOF_ALLOWUNDO Or FOF_NOCONFIRMATION
            SHFileOp.lpszProgressTitle = "Sending " & sPath & " to the Recycle Bin"
            SHFileOperation(SHFileOp)
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Checks in document sent back from client after checkout.
    ''' </summary>
    Public Function CheckInDocument(ByVal DocInfo As Document) As Boolean
        ' Looks for the local copy placed by GetDocument with CheckOut, e.g. cabinet 4, document
        ' 120 and extension "docx" give C4D120.docx in GarroLiaDocs. If the copy is found, it is
        ' uploaded, the flag is cleared with the local size, and the copy is deleted. If it is
        ' missing, the flag is still cleared with size 0. Both branches return True, so failures
        ' reach the caller only as exceptions.
        Dim strFullFileNameInClientTempDir As String
        Dim strFullFileNameInClientTempDirFI As IO.FileInfo
        '     file      c1d31.pdf    (name format for files when in temp dir on clients computer)  to its frame folder 
        '               "C" CabientID "D" DocumentID "." extension
        Dim strCFD As String = "C" & DocInfo.CabinetID.ToString() & "D" & DocInfo.DocumentID.ToString & "." & DocInfo.Extension.Trim()
        Dim strPermanentClientDirname As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "GarroLiaDocs")
        strFullFileNameInClientTempDir = IO.Path.Combine(strPermanentClientDirname, strCFD)
        strFullFileNameInClientTempDirFI = New IO.FileInfo(strFullFileNameInClientTempDir)


        If IO.File.Exists(strFullFileNameInClientTempDir.Trim()) Then

            'get cabinet's container path
            Dim busCab As New busCabinets
            ' The cabinet's container root comes from busCabinets, and the document sits below it
            ' in DocContainer\C<cabinet>\F<folder>.
            Dim strContainerPath As String = busCab.GetCabinetContainerPath(DocInfo.CabinetID)

            'this is for a remote path 
            strContainerPath = IO.Path.Combine(strContainerPath, "DocContainer\C" & DocInfo.CabinetID.ToString())

            Dim FolderIDD As String = "F" & DocInfo.FolderID.ToString()
            Dim FullContainerPath As String = IO.Path.Combine(strContainerPath, FolderIDD)
            Dim FullFileNameForContainter As String = IO.Path.Combine(FullContainerPath, strCFD)

            'send file up to server
            UpdateDocInContainer(strFullFileNameInClientTempDirFI, DocInfo.CabinetID, DocInfo.FolderID, DocInfo.DocumentID, False)

            'update file size 
            Dim datdocs As New datDocuments
            ' The size is read from the local file that was just uploaded, so the record matches
            ' what was sent. This has to happen before the delete below, because reading the
            ' length of a missing file throws.
            datdocs.DocumentCheckOutIn(DocInfo.DocumentID, SharedItems.UserID, False, My.Computer.FileSystem.GetFileInfo(strFullFileNameInClientTempDir).Length)

            'delete file on clients pc
            Try
                ' A failed delete is ignored because the check-in is already recorded.
                ' CleanUpWindowsFolder will not remove the leftover copy, since it has no View or
                ' PreView prefix.
                My.Computer.FileSystem.DeleteFile(strFullFileNameInClientTempDir)
            Catch Ex As Exception

            End Try

            Return True

        Else 'if file is not in permanent temp folder then do not attampt to checkin file
            Dim datDocs As New datDocuments
            ' The check-out flag is cleared even though no file came back, and the size argument
            ' here is 0.
            datDocs.DocumentCheckOutIn(DocInfo.DocumentID, SharedItems.UserID, False, 0)
            Return True

        End If

    End Function

    ''' <summary>
    ''' Cancels a check-out, using the same local-file lookup as CheckInDocument. Nothing is
    ''' uploaded, so the local edits are thrown away and the container file stays as it was.
    ''' </summary>
    Public Function UndoCheckDocument(ByVal DocInfo As Document) As Boolean
        Dim strFullFileNameInClientTempDir As String
        Dim strFullFileNameInClientTempDirFI As IO.FileInfo
        '     file      c1d31.pdf    (name format for files when in temp dir on clients computer)  to its frame folder 
        '               "C" CabientID "D" DocumentID "." extension
        Dim strCFD As String = "C" & DocInfo.CabinetID.ToString() & "D" & DocInfo.DocumentID.ToString & "." & DocInfo.Extension.Trim()
        Dim strPermanentClientDirname As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "GarroLiaDocs")
        strFullFileNameInClientTempDir = IO.Path.Combine(strPermanentClientDirname, strCFD)
        strFullFileNameInClientTempDirFI = New IO.FileInfo(strFullFileNameInClientTempDir)


        If IO.File.Exists(strFullFileNameInClientTempDir.Trim()) Then

            'get cabinet's container path
            Dim busCab As New busCabinets
            Dim strContainerPath As String = busCab.GetCabinetContainerPath(DocInfo.CabinetID)

            'this is for a remote path 
            strContainerPath = IO.Path.Combine(strContainerPath, "DocContainer\C" & DocInfo.CabinetID.ToString())

            Dim FolderIDD As String = "F" & DocInfo.FolderID.ToString()
            Dim FullContainerPath As String = IO.Path.Combine(strContainerPath, FolderIDD)
            Dim FullFileNameForContainter As String = IO.Path.Combine(FullContainerPath, strCFD)

            'the server's file is unchanged, so its size stays
            Dim datdocs As New datDocuments
            ' The size written to the record is fetched from the container file through the
            ' remoted transfer object, not from the local copy.
            datdocs.DocumentCheckOutIn(DocInfo.DocumentID, SharedItems.UserID, False, CType(Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer).GetFileSize(FullFileNameForContainter))

            'delete file on clients pc
            Try
                ' Removing the local copy is what discards the user's edits, and any failure here
                ' is swallowed.
                My.Computer.FileSystem.DeleteFile(strFullFileNameInClientTempDir)
            Catch Ex As Exception

            End Try

            Return True

        Else 'if file is not in permanent temp folder then do not attampt to checkin file
            Dim datDocs As New datDocuments
            datDocs.DocumentCheckOutIn(DocInfo.DocumentID, SharedItems.UserID, False, 0)
            Return True

        End If

    End Function

    Public Function CheckOutDocument(ByVal DocInfo As Document) As Boolean

        ' The flag is read from the database record, not from the DocInfo passed in, so a stale
        ' client-side object cannot bypass an existing check-out.
        Dim DocRec As Document = GetDocumentRecord(DocInfo.DocumentID)
        If DocRec.CheckedOut Then 'if already checked out
            Throw New Exception("Document is already checked out")
        Else
            Dim datDocs As New datDocuments
            ' This only marks the record as checked out by the current user with size 0. The file
            ' itself is copied to the client by GetDocument with the CheckOut type.
            datDocs.DocumentCheckOutIn(DocInfo.DocumentID, SharedItems.UserID, True, 0)
            Return True
        End If

    End Function

    ''' <summary>
    ''' Gets document from container and returns location that is is now 
    ''' located at.
    ''' </summary>
    Public Function GetDocument(ByVal DocInfo As Document, ByVal TransportType As GetDocumentType) As String
        'get cabinet's container path
        Dim busCab As New busCabinets
        ' Builds the container path of the source file in the same layout that the upload and
        ' delete methods use.
        Dim strContainerPath As String = busCab.GetCabinetContainerPath(DocInfo.CabinetID)
        strContainerPath = IO.Path.Combine(strContainerPath, "DocContainer\C" & DocInfo.CabinetID.ToString())

        'get adjusted frame name (by adding an "F" to the start of the folderid)
        Dim strFolderIDWithSuffix As String = "F" & DocInfo.FolderID.ToString()

        'get path to folder
        Dim strFullFolderPathInContainter As String = IO.Path.Combine(strContainerPath, strFolderIDWithSuffix)

        Dim strCFD As String = "C" & DocInfo.CabinetID.ToString() & "D" & DocInfo.DocumentID.ToString() & "." & DocInfo.Extension.Trim()

        Dim strFullFileNameInContainter As String = IO.Path.Combine(strFullFolderPathInContainter, strCFD)

        'copy file from container to web files folder
        Dim strWebDirname As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "GarroLiaDocs")
        ' The per-user GarroLiaDocs folder is created on first use, because View, Preview and
        ' CheckOut all write into it.
        If IO.Directory.Exists(strWebDirname.Trim()) = False Then
            IO.Directory.CreateDirectory(strWebDirname.Trim())
        End If

        ' Chooses the local target name. View reuses "FXPS-View-" plus the container name, so
        ' viewing the same document again overwrites it. Preview adds a new GUID, so several
        ' previews can exist side by side. CheckOut uses the bare container name that check-in
        ' looks for. Get writes to the Desktop under a name chosen by busOther.GetUniqueFileName.
        Select Case TransportType
            Case GetDocumentType.View
                strWebDirname = IO.Path.Combine(strWebDirname, "FXPS-View-" & strCFD)

            Case GetDocumentType.Preview
                strWebDirname = IO.Path.Combine(strWebDirname, "FXPS-PreView-" & System.Guid.NewGuid().ToString().Trim() & "." & DocInfo.Extension.Trim())

            Case GetDocumentType.CheckOut
                strWebDirname = IO.Path.Combine(strWebDirname, strCFD)

            Case GetDocumentType.[Get]
                Dim busOthers As New busOther
                strWebDirname = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Desktop.Trim(), busOthers.GetUniqueFileName(My.Computer.FileSystem.SpecialDirectories.Desktop.Trim(), DocInfo.Name.Trim(), DocInfo.Extension.Trim()))

            Case Else

        End Select

        Dim strFullFileNameForWeb As String = strWebDirname

        ' An existing file is removed first because the chunked download appends to its
        ' destination, and a leftover file would otherwise grow instead of being replaced.
        If IO.File.Exists(strWebDirname.Trim()) Then
            IO.File.Delete(strWebDirname.Trim())
        End If

        'copy file from container to web files folder
        GetFileTransport(strFullFileNameInContainter, strFullFileNameForWeb)

        ' Callers receive the local path so they can open or track the copy.
        Return strFullFileNameForWeb

    End Function

    ''' <summary>
    ''' Removes only the View and PreView copies from GarroLiaDocs. Checked-out copies are kept,
    ''' because CheckInDocument and UndoCheckDocument still need them.
    ''' </summary>
    Public Sub CleanUpWindowsFolder()

        Try
            Dim sPermanentPath As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "GarroLiaDocs")

            ' Only the top level of the folder is searched. The outer Try absorbs errors such as a
            ' folder that does not exist yet.
            For Each sFileName As String In My.Computer.FileSystem.GetFiles(sPermanentPath, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly)
                ' Errors are caught per file, so one locked file, for example one still open in a
                ' viewer, does not stop the others from being deleted.
                Try
                    If IO.Path.GetFileName(sFileName).Trim().StartsWith("FXPS-View-") Or IO.Path.GetFileName(sFileName).Trim().StartsWith("FXPS-PreView-") Then
                        My.Computer.FileSystem.DeleteFile(sFileName)
                    End If
                Catch ex As Exception

                End Try
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Used for each downloaded chunk, so the stream is opened in Append mode, which creates the
    ''' file on the first chunk and extends it afterwards. Only the first BytesRead bytes are
    ''' written, so a short last chunk adds no stale tail. The result is always True, and I/O errors
    ''' are thrown.
    ''' </summary>
    Private Function ConvertPieceOfByteArrayToFile(ByVal FileName As String, ByVal FileByteArray() As Byte, ByVal BytesRead As Integer) As Boolean
        Dim fs As New IO.FileStream(FileName, IO.FileMode.Append, IO.FileAccess.Write)

        fs.Write(FileByteArray, 0, BytesRead)
        fs.Flush()
        fs.Close()
        Return True
    End Function

    ''' <summary>
    ''' Raised with progress text only while a chunked download is running.
    ''' </summary>
    Public Event FileTransport(ByVal text As String)

    'takes a file from the container and transfers it to the client
    Private Sub GetFileTransport(ByVal PathToFileInContainer As String, ByVal DestinationFileName As String)

        ' The transfer object is obtained as a remoting proxy from the path held in SharedItems,
        ' so every call below goes to the server.
        Dim DocTransfer As busDocumentTransfer = CType(System.Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)

        'get file size
        Dim intFileSize As Integer = DocTransfer.GetFileSize(PathToFileInContainer)

        ' Chunked transfer starts only when the size is strictly greater than ChunkSize, and a
        ' file of exactly ChunkSize bytes takes the single-array branch.
        If intFileSize > SharedItems.ChunkSize Then

            Dim fi As New IO.FileInfo(PathToFileInContainer)
            Dim iBytesRead As Integer = 0
            ' The running total also serves as the offset for the next request.
            Dim TotalBytesRead As Integer = 0 'keapes a running total of bytes that have been redeived
            Dim arrFileByteArray() As Byte

            'get first chunk of EoT file
            arrFileByteArray = DocTransfer.GetPartOfEOTFile(PathToFileInContainer, 0, SharedItems.ChunkSize, iBytesRead)

            'wite chunk to file on clients pc
            ConvertPieceOfByteArrayToFile(DestinationFileName, arrFileByteArray, iBytesRead)

            TotalBytesRead += iBytesRead

            'if the first chunck read was 100% the size of the file then while loop will not be visited
            While iBytesRead > 0

                ' The loop depends on the server reporting 0 bytes once the offset reaches the
                ' end. With ChunkSize 100 and a 250-byte file, reads at 0, 100 and 200 return 100,
                ' 100 and 50 bytes, and the read at 250 must return 0 to stop.
                arrFileByteArray = DocTransfer.GetPartOfEOTFile(PathToFileInContainer, TotalBytesRead, SharedItems.ChunkSize, iBytesRead)

                ConvertPieceOfByteArrayToFile(DestinationFileName, arrFileByteArray, iBytesRead)

                'update progress bar
                TotalBytesRead += iBytesRead

                Try
                    ' In that example, after 200 of 250 bytes the ratio 0.8, rounded to two places
                    ' and multiplied by 100, gives "80". Exceptions thrown by event handlers come
                    ' back through RaiseEvent, so a failing handler gets a second call with the
                    ' plain message.
                    RaiseEvent FileTransport(String.Format("Please Wait.  Downloading: {0}%", (Math.Round(TotalBytesRead / intFileSize, 2) * 100).ToString.Trim))
                Catch ex As Exception
                    RaiseEvent FileTransport("Please Wait.  Downloading file.")
                End Try
            End While

        Else
            ' If the array is null or empty, nothing is written and the destination file is not
            ' created.
            Dim arrFileByteArray() As Byte = DocTransfer.GetFileInContainer(PathToFileInContainer)
            If arrFileByteArray IsNot Nothing AndAlso arrFileByteArray.Length > 0 Then
                Dim busOthers As New busOther
                busOthers.ConvertByteArrayToFile(DestinationFileName, arrFileByteArray)
            End If


        End If

    End Sub


    Public Sub EditDocument(ByVal DocInfo As Document)
        'Edit record in DB
        Dim datDocs As New datDocuments
        ' Only the name is sent to the database, and other fields of DocInfo are not used.
        datDocs.EditDocument(DocInfo.Name, DocInfo.DocumentID)
    End Sub

    Public Function DeleteDocument(ByVal DocInfo As Document) As Boolean
        ' Documents attached to this one are handed to SetDocumentAttachmentsToZero before their
        ' parent record is removed.
        If GetDocumentRecordAttachementCount(DocInfo.CabinetID, DocInfo.FolderID, DocInfo.DocumentID) > 0 Then
            SetDocumentAttachmentsToZero(DocInfo.CabinetID, DocInfo.DocumentID)
        End If

        Dim datDocs As New datDocuments

        ' The audit runs before the delete, and its failure is swallowed, so auditing never
        ' prevents a deletion.
        Try
            Dim busAudits As New busAudit
            busAudits.AuditItem(DocInfo.CabinetID, DocInfo.FolderID, DocInfo.DocumentID, CommomStructures.AuditItem.Document, CommomStructures.AuditAction.Delete)
        Catch ex As Exception

        End Try

        ' A positive value means a row was deleted. Otherwise the function falls through and
        ' returns False, the Boolean default, and the container file is left untouched.
        Dim intDocId As Integer = datDocs.DeleteDocument(DocInfo.DocumentID)


        If intDocId > 0 Then 'delete found 

            'get cabinet's container path
            Dim busCab As New busCabinets
            Dim strContainerPath As String = busCab.GetCabinetContainerPath(DocInfo.CabinetID)



            'get paths needed to delete file
            Dim strContAdd_CFD As String = String.Empty
            strContAdd_CFD = IO.Path.Combine(strContainerPath, "DocContainer\C" & DocInfo.CabinetID.ToString())
            strContAdd_CFD = IO.Path.Combine(strContAdd_CFD, "F" & DocInfo.FolderID.ToString())
            ' Builds the same container name as upload does, e.g.
            ' ...\DocContainer\C4\F9\C4D120.pdf for cabinet 4, folder 9, document 120, extension
            ' "pdf".
            strContAdd_CFD = IO.Path.Combine(strContAdd_CFD, "C" & DocInfo.CabinetID.ToString() & "D" & DocInfo.DocumentID.ToString() & "." & DocInfo.Extension.Trim())

            'create  copy of web member to remote server docs
            Dim DocTransfer As busDocumentTransfer = CType(System.Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)

            'delete file from container
            DocTransfer.DeleteDocument(strContAdd_CFD)

            Return True
        End If

    End Function

    ''' <summary>
    ''' Passes the change straight to the data layer.
    ''' </summary>
    Public Sub SetDocumentParentID(ByVal DocumentID As Integer, ByVal NewParentID As Integer)
        Dim datDocs As New datDocuments

        datDocs.SetDocumentParentID(DocumentID, NewParentID)

    End Sub

    Public Sub SetDocumentAttachmentsToZero(ByVal CabinetID As Integer, ByVal DocumentID As Integer)
        Dim datDocs As New datDocuments

        datDocs.SetDocumentAttachmentsToZero(CabinetID, DocumentID)

    End Sub

    ''' <summary>
    ''' DeleteDocument uses this count to decide whether attachments must be dealt with first.
    ''' </summary>
    Public Function GetDocumentRecordAttachementCount(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal DocumentID As Integer) As Integer
        Dim datDocs As New datDocuments

        Return datDocs.GetDocumentRecordAttachementCount(CabinetID, FolderID, DocumentID)
    End Function

    ''' <summary>
    ''' Returns Nothing when no row matches, and otherwise maps only the first row. Type and
    ''' AttachedToID are not read here.
    ''' </summary>
    Public Function GetDocumentRecord(ByVal DocumentID As Integer) As Document
        Dim datDocs As New datDocuments
        Dim dt As New DataTable


        datDocs.GetDocumentRecord(DocumentID, dt)

        If dt.Rows.Count = 0 Then Return Nothing

        Dim DocInfoTemp As New CommonClasses.Document
        With DocInfoTemp
            .CabinetID = dt.Rows(0).Item("CabinetID")
            .FolderID = dt.Rows(0).Item("FolderID")
            .DocumentID = dt.Rows(0).Item("DocumentID")
            .Extension = dt.Rows(0).Item("Extension").ToString().Trim()
            .Name = dt.Rows(0).Item("Name").ToString().Trim()
            .CheckedOut = dt.Rows(0).Item("CheckedOut")
            .CheckedOutByUserID = dt.Rows(0).Item("CheckedOutBy")
        End With

        Return DocInfoTemp
    End Function

    Public Sub GetDocumentRecords(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByRef dtDocuments As DataTable)
        Dim datDocs As New datDocuments
        datDocs.GetDocumentRecords(CabinetID, FolderID, dtDocuments)
    End Sub

    ''' <summary>
    ''' This overload filters by AttachedToID, and CopyDocumentAndItsAttachments uses it to find a
    ''' document's direct attachments.
    ''' </summary>
    Public Sub GetDocumentRecords(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal AttachedToID As Integer, ByRef dtDocuments As DataTable)
        Dim datDocs As New datDocuments
        datDocs.GetDocumentRecords(CabinetID, FolderID, AttachedToID, dtDocuments)
    End Sub

    'import doc
    Public Function ImportDocument(ByVal DocumentPath As String, ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal Name As String, ByVal CreatedBy As Integer, ByVal DeleteSourceDocument As Boolean, ByVal AttachedToID As Integer) As Integer
        ' The record is created first so its new ID can name the container file. The extension is
        ' stored without its dot, e.g. "report.pdf" gives "pdf", while AddDocToContainer uses
        ' FileInfo.Extension, ".pdf", so both refer to C<cab>D<id>.pdf.
        Dim FI As New System.IO.FileInfo(DocumentPath)
        Dim intDocID As Integer = AddDocRecord(CabinetID, FolderID, Name, CreatedBy, System.IO.Path.GetExtension(DocumentPath).Replace(".", "").Trim(), FI.Length, Document.enumDocumentType.eDocument, AttachedToID)

        AddDocToContainer(FI, CabinetID, FolderID, intDocID, DeleteSourceDocument)

        Return intDocID
    End Function

    Public Function ScanDocument(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal AttachedToID As Integer, ByVal Name As String, ByVal CreatedBy As Integer) As CommonClasses.Document
        ' GetTempFileName creates an empty .tmp file, which is renamed to .tif so the imager has a
        ' unique target path with the right extension.
        Dim sTempFileName As String = My.Computer.FileSystem.GetTempFileName
        Dim sTargetFileName As String = IO.Path.ChangeExtension(sTempFileName, "tif")
        My.Computer.FileSystem.RenameFile(sTempFileName, IO.Path.GetFileName(sTargetFileName))
        Dim scan As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "GarroLia.Docs.Imager.exe")
        Dim param As String = String.Empty
        param = "/scan " & Chr(34) & sTargetFileName & Chr(34)
        Dim opendoc As New System.Diagnostics.Process
        opendoc.EnableRaisingEvents = True
        opendoc = System.Diagnostics.Process.Start(scan, param)
        ' Blocks until the imager process exits, and only then is its output checked.
        opendoc.WaitForExit()

        ' The scan counts only if the file exists and is not empty, and a scanned document is
        ' always stored with the extension "tif".
        If My.Computer.FileSystem.FileExists(sTargetFileName.Trim()) AndAlso My.Computer.FileSystem.GetFileInfo(sTargetFileName.Trim()).Length > 0 Then
            Dim DocID As Integer = AddDocRecord(CabinetID, FolderID, Name, CreatedBy, "tif", My.Computer.FileSystem.GetFileInfo(sTargetFileName).Length, Document.enumDocumentType.eDocument, AttachedToID)

            Dim fi As New IO.FileInfo(sTargetFileName)
            ' Passing True removes the temporary TIFF once it has been uploaded.
            AddDocToContainer(fi, CabinetID, FolderID, DocID, True)

            Dim doc As New CommonClasses.Document
            ' Only DocumentID is filled in on the returned object.
            doc.DocumentID = DocID

            Try
                'audit the action
                Dim Audits As New busAudit
                Audits.AuditItem(CabinetID, FolderID, DocID, CommomStructures.AuditItem.Document, CommomStructures.AuditAction.Create)
            Catch ex As Exception

            End Try

            Return doc

        ElseIf My.Computer.FileSystem.FileExists(sTargetFileName.Trim()) = False Then
            Throw New Exception("File not created.  File not found.")
        ElseIf My.Computer.FileSystem.GetFileInfo(sTargetFileName.Trim()).Length <= 0 Then
            Throw New Exception("File not created.  File is 0K.")
        Else
            Throw New Exception("File not created.")

        End If
    End Function

    'Gets the given file's associated Windows application.
    Public Function GetWinFileAssoc(ByVal strFullPathToExistingDocument As String) As String
        ' FindExecutable needs a file that exists. For a path with no file, a temporary
        ' placeholder with the same extension is created and removed again in Finally.
        Dim strDocPath As String = String.Empty
        Dim strReturn As String
        Dim DeleteTempFile As Boolean = False
        Dim strFileName As String
        Try
            strDocPath = strFullPathToExistingDocument

            If Not System.IO.File.Exists(strFullPathToExistingDocument) Then
                'extract extension from original file
                strDocPath = My.Computer.FileSystem.GetTempFileName

                ' The extension is whatever follows the last dot, e.g. "D:\x\plan.v2.xlsx" gives
                ' "xlsx", so the placeholder becomes "<guid>.xlsx" in the temp folder.
                Dim ftmp_Parts As String() = strFullPathToExistingDocument.Trim().Split("."c)
                Dim strExtension As String = ftmp_Parts(ftmp_Parts.Length - 1).Trim

                Dim TmpFI As New System.IO.FileInfo(strDocPath.Trim())

                strFileName = System.Guid.NewGuid.ToString & "." & strExtension.Trim()

                My.Computer.FileSystem.RenameFile(strDocPath.Trim(), strFileName)
                strDocPath = IO.Path.Combine(TmpFI.DirectoryName, strFileName)
                DeleteTempFile = True
            End If

            Dim strResult As StringBuilder = New StringBuilder(2500)
            Dim fi As New IO.FileInfo(strDocPath)
            ' Only the file name and its folder are passed. The listed error codes throw and end
            ' up as an empty result through the Catch, and other codes fall through to reading the
            ' buffer.
            Dim intReturnCode As Integer = FindExecutable(fi.Name, fi.DirectoryName, strResult)
            Select Case intReturnCode
                Case 31 : Throw New System.Exception("no association")
                Case 2 : Throw New System.Exception("file not found")
                Case 3 : Throw New System.Exception("path not found")
                Case 32 : Throw New System.Exception("bad format")
            End Select
            strReturn = strResult.ToString

        Catch ex As Exception
            strReturn = String.Empty
        Finally

            'delete temp file if one was created
            If DeleteTempFile = True Then
                Try
                    My.Computer.FileSystem.DeleteFile(strDocPath)
                Catch ex As Exception
                End Try
            End If

        End Try

        ' An empty string means the lookup failed for any reason.
        Return strReturn
    End Function

    Public Function AddDocRecord(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal Name As String, ByVal CreatedBy As Integer, ByVal Extension As String, ByVal FileSize As Double, ByVal Type As CommonClasses.Document.enumDocumentType, Optional ByVal AttachedToID As Integer = 0) As Integer
        'creates an entry in the DB for the given document
        Dim datDoc As New datDocuments
        ' Returns the new document ID from the data layer, and AttachedToID 0 is the default when
        ' no parent is given.
        Return datDoc.AddDocRecord(CabinetID, FolderID, Name, CreatedBy, Extension, FileSize, Type, AttachedToID)
    End Function

    Private Sub AddDocToContainer(ByVal PathToDocument As IO.FileInfo, ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal DocumentID As Integer, ByVal DeleteSourceDocument As Boolean)
        Try
            'get cabinet's container path
            Dim busCab As New busCabinets
            Dim strContainerPath As String = busCab.GetCabinetContainerPath(CabinetID)

            'this is for a remote path 
            strContainerPath = IO.Path.Combine(strContainerPath, "DocContainer\C" & CabinetID.ToString())

            Dim FolderIDD As String = "F" & FolderID.ToString()
            Dim FullContainerPath As String = IO.Path.Combine(strContainerPath, FolderIDD)
            ' No "." is added here because FileInfo.Extension already includes it, e.g. "scan.tif"
            ' gives ".tif" and so C4D120.tif.
            Dim strCFD As String = "C" & CabinetID.ToString() & "D" & DocumentID.ToString & PathToDocument.Extension.Trim()
            Dim FullFileNameForContainter As String = IO.Path.Combine(FullContainerPath, strCFD)

            SaveFileToContinerLocation(PathToDocument, FullFileNameForContainter, DeleteSourceDocument)
        Catch ex As Exception
            ' A remoting server error is replaced with a message about the server or container
            ' being unreachable, and other errors are rethrown.
            If ex.Message.StartsWith("Server encountered an internal error.") Then
                Throw New Exception("Unable to communicate with the Server or the cabinet's container is currently unavailable.")
            Else
                Throw ex
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors AddDocToContainer but is public. CheckInDocument uses it to write the returned file
    ''' to the name the document already has in the container.
    ''' </summary>
    Public Sub UpdateDocInContainer(ByVal PathToDocument As IO.FileInfo, ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal DocumentID As Integer, ByVal DeleteSourceDocument As Boolean)
        Try
            'get cabinet's container path
            Dim busCab As New busCabinets
            Dim strContainerPath As String = busCab.GetCabinetContainerPath(CabinetID)

            'this is for a remote path 
            strContainerPath = IO.Path.Combine(strContainerPath, "DocContainer\C" & CabinetID.ToString())

            Dim FolderIDD As String = "F" & FolderID.ToString()
            Dim FullContainerPath As String = IO.Path.Combine(strContainerPath, FolderIDD)
            Dim strCFD As String = "C" & CabinetID.ToString() & "D" & DocumentID.ToString & PathToDocument.Extension.Trim()
            Dim FullFileNameForContainter As String = IO.Path.Combine(FullContainerPath, strCFD)

            SaveFileToContinerLocation(PathToDocument, FullFileNameForContainter, DeleteSourceDocument)
        Catch ex As Exception
            If ex.Message.StartsWith("Server encountered an internal error.") Then
                Throw New Exception("Unable to communicate with the Server or the cabinet's container is currently unavailable.")
            Else
                Throw ex
            End If
        End Try
    End Sub

    'saves file to given location via a remote connection
    Private Function SaveFileToContinerLocation(ByVal PathToDocument As IO.FileInfo, ByVal FullFileNameForContainter As String, ByVal DeleteSourceDocument As Boolean) As Boolean


        Dim busOthers As New busOther
        ' The hash is taken from the local file before any transfer and is sent with the final
        ' save or move call.
        Dim strMD5Hash As String = busOthers.GetMD5Hash(PathToDocument.FullName)

        'create  copy of web member to remote server docs
        Dim DocTransfer As busDocumentTransfer = CType(System.Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)

        ' Files larger than ChunkSize are uploaded in pieces, and the rest are sent as one array.
        If PathToDocument.Length > SharedItems.ChunkSize Then

            ' save file in chunks 
            Dim strGuid As String = System.Guid.NewGuid().ToString().Trim()
            Dim sourceFI As New IO.FileStream(PathToDocument.FullName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            Try
                ' A VB array declared with upper bound ChunkSize has ChunkSize + 1 elements, but
                ' each read asks for ChunkSize bytes, so the last element is never filled.
                Dim arrFileByteArray(SharedItems.ChunkSize) As Byte
                Dim NumberOfBytesRead As Integer = sourceFI.Read(arrFileByteArray, 0, SharedItems.ChunkSize)

                Dim TotalBytesSaved As Double = NumberOfBytesRead

                While NumberOfBytesRead > 0
                    ' The byte count is sent with each chunk so that the short last piece is not
                    ' padded with data left from the previous read.
                    DocTransfer.SaveEotFile(strGuid, arrFileByteArray, NumberOfBytesRead)
                    NumberOfBytesRead = sourceFI.Read(arrFileByteArray, 0, SharedItems.ChunkSize)

                    TotalBytesSaved = TotalBytesSaved + NumberOfBytesRead
                End While

            Finally
                ' Runs even if a chunk upload throws, so the local file is never left open.
                sourceFI.Flush()
                sourceFI.Close()
                sourceFI = Nothing
            End Try

            Dim MoveCompleat As Boolean = DocTransfer.MoveFinishedChunkedEotFile(strGuid, FullFileNameForContainter, strMD5Hash)
            ' On failure an exception is raised before the source is deleted, so the local file
            ' survives a failed upload.
            If Not MoveCompleat Then Throw New Exception("The document could not be saved in the cabinet's container.")

            If DeleteSourceDocument Then
                My.Computer.FileSystem.DeleteFile(PathToDocument.FullName)
            End If

        Else 'smaller than chunk size

            'convert file to byte array 
            Dim arrFileByteArray() As Byte = busOthers.ConvertFileIntoByteArray(PathToDocument.FullName)

            'push file to cabinet's container
            Dim SaveCompleted As Boolean = DocTransfer.SaveEotFile(FullFileNameForContainter, strMD5Hash, arrFileByteArray)
            ' The small-file path has the same rule: the source is deleted only after the server
            ' reports success.
            If Not SaveCompleted Then Throw New Exception("The document could not be saved in the cabinet's container.")

            If DeleteSourceDocument Then
                My.Computer.FileSystem.DeleteFile(PathToDocument.FullName)
            End If

        End If

        ' Always returns True, and failures reach the caller only as exceptions.
        Return True
    End Function

#Region " Copy and Move "

    ''Moves a document from one location to another
    Public Sub MoveDocument(ByVal SourceDocInfo As Document, ByVal DestCabinetID As Integer, ByVal DestFolderID As Integer, ByVal AttachedToID As Integer)
        'create  copy of web member to remote server docs
        Dim DocTransfer As busDocumentTransfer = CType(System.Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)

        ' Both sizes stay 0 for non-document types, which have no container file.
        Dim SourceFileSize As Integer
        Dim DestFileSize As Integer

        'get cabinet's container path
        Dim busCab As New busCabinets
        Dim strContainerPath As String = busCab.GetCabinetContainerPath(SourceDocInfo.CabinetID)
        strContainerPath = IO.Path.Combine(strContainerPath, "DocContainer\C" & SourceDocInfo.CabinetID.ToString())
        Dim FolderIDDS As String = "F" & SourceDocInfo.FolderID.ToString()
        Dim strFullFolderPathInContainter As String = IO.Path.Combine(strContainerPath, FolderIDDS)
        Dim strCFDS As String = "C" & SourceDocInfo.CabinetID.ToString() & "D" & SourceDocInfo.DocumentID.ToString & "." & SourceDocInfo.Extension.Trim()
        Dim strFullFileNameInContainterS As String = IO.Path.Combine(strFullFolderPathInContainter, strCFDS)

        'get sourcfile size 
        If SourceDocInfo.Type = Document.enumDocumentType.eDocument Then
            SourceFileSize = DocTransfer.GetFileSize(strFullFileNameInContainterS)
        End If

        ' The copy is made before anything is deleted. If the file copy throws, CopyDocument
        ' removes the new record and rethrows, so the source is never deleted in that case.
        Dim DestDocID As Integer = CopyDocument(SourceDocInfo, DestCabinetID, DestFolderID, AttachedToID)


        'get cabinet's container path
        Dim strContainerPath2 As String = busCab.GetCabinetContainerPath(DestCabinetID)
        strContainerPath2 = IO.Path.Combine(strContainerPath2, "DocContainer\C" & DestCabinetID.ToString())
        Dim FolderIDD2 As String = "F" & DestFolderID.ToString()
        Dim strFullFolderPathInContainter2 As String = IO.Path.Combine(strContainerPath2, FolderIDD2)
        ' The destination name uses the new ID and the source's extension, the same way
        ' CopyDocument names the copied file.
        Dim strCFD2 As String = "C" & DestCabinetID.ToString() & "D" & DestDocID.ToString & "." & SourceDocInfo.Extension.Trim()
        Dim strFullFileNameInContainter2 As String = IO.Path.Combine(strFullFolderPathInContainter2, strCFD2)

        If SourceDocInfo.Type = Document.enumDocumentType.eDocument Then
            'get sourcfile size 
            DestFileSize = DocTransfer.GetFileSize(strFullFileNameInContainter2)

            ' The source is deleted only when the destination file has the same size. For
            ' non-document types the deletion happens without any check.
            If SourceFileSize = DestFileSize Then   'if the above funciton sucsessfully passed one file to the other
                DeleteDocument(SourceDocInfo)
            End If
        Else
            DeleteDocument(SourceDocInfo)
        End If


    End Sub

    'copies a document and its attachments to the destination
    Public Function CopyDocumentAndItsAttachments(ByVal SourceDocInfo As Document, ByVal DestCabinetID As Integer, ByVal DestFolderID As Integer, ByVal AttachedToID As Integer) As Integer
        ' The parent is copied first so its new ID can become the AttachedToID of the copied
        ' attachments. Recursion keeps the tree intact: document 10 becomes 50, its attachment 11
        ' becomes 51 attached to 50, and 11's attachment 12 becomes 52 attached to 51.
        Dim NewDocID As Integer = CopyDocument(SourceDocInfo, DestCabinetID, DestFolderID, AttachedToID)
        Dim dt As New DataTable
        Dim DocRec As CommonClasses.Document
        ' Attachments are looked up only in the source document's own cabinet and folder.
        GetDocumentRecords(SourceDocInfo.CabinetID, SourceDocInfo.FolderID, SourceDocInfo.DocumentID, dt)

        For Each dr As DataRow In dt.Rows
            DocRec = New CommonClasses.Document
            With DocRec
                .CabinetID = SourceDocInfo.CabinetID
                .FolderID = SourceDocInfo.FolderID
                .DocumentID = dr("DocumentID")
                .Extension = dr("Extension").ToString().Trim()
                .Name = dr("Name").ToString().Trim()
                .CheckedOut = dr("CheckedOut")
                .CheckedOutByUserID = dr("CheckedOutBy")
                ' Type is read here, unlike in GetDocumentRecord, because CopyDocument uses it to
                ' decide whether a file copy is needed.
                .Type = dr("Type")
                .AttachedToID = dr("AttachedToID")
            End With

            CopyDocumentAndItsAttachments(DocRec, DestCabinetID, DestFolderID, NewDocID)

        Next
        Return NewDocID

    End Function

    'copies a document
    Public Function CopyDocument(ByVal SourceDocInfo As Document, ByVal DestCabinetID As Integer, ByVal DestFolderID As Integer, ByVal AttachedToID As Integer) As Integer

        'create  copy of web member to remote server docs
        Dim DocTransfer As busDocumentTransfer = CType(System.Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)


        'get cabinet's container path
        Dim busCab As New busCabinets
        Dim strContainerPath As String = busCab.GetCabinetContainerPath(SourceDocInfo.CabinetID)

        'this is for a remote path 
        strContainerPath = IO.Path.Combine(strContainerPath, "DocContainer\C" & SourceDocInfo.CabinetID.ToString())

        Dim FolderIDD As String = "F" & SourceDocInfo.FolderID.ToString()
        Dim strFullFolderPathInContainter As String = IO.Path.Combine(strContainerPath, FolderIDD)
        Dim strCFD As String = "C" & SourceDocInfo.CabinetID.ToString() & "D" & SourceDocInfo.DocumentID.ToString & "." & SourceDocInfo.Extension.Trim()
        Dim strFullFileNameInContainter As String = IO.Path.Combine(strFullFolderPathInContainter, strCFD)

        ' Non-document types keep size 0 and get no file copy. The new record is created with
        ' SharedItems.UserID as its creator.
        Dim intSourceFileSize As Integer
        If SourceDocInfo.Type = Document.enumDocumentType.eDocument Then
            'get sourcfile size 
            intSourceFileSize = DocTransfer.GetFileSize(strFullFileNameInContainter)
        End If

        'create a record in the DB for the copy
        Dim DestDocID As Integer = AddDocRecord(DestCabinetID, DestFolderID, SourceDocInfo.Name, SharedItems.UserID, SourceDocInfo.Extension, intSourceFileSize, SourceDocInfo.Type, AttachedToID)


        'get cabinet's container path
        Dim strContainerPath2 As String = busCab.GetCabinetContainerPath(DestCabinetID)

        'this is for a remote path 
        strContainerPath2 = IO.Path.Combine(strContainerPath2, "DocContainer\C" & DestCabinetID.ToString())

        Dim FolderIDD2 As String = "F" & DestFolderID.ToString()
        Dim strFullFolderPathInContainter2 As String = IO.Path.Combine(strContainerPath2, FolderIDD2)
        ' For example, copying C4D120.pdf into cabinet 7, where the new record gets ID 300,
        ' produces C7D300.pdf under that cabinet's destination folder.
        Dim strCFD2 As String = "C" & DestCabinetID.ToString() & "D" & DestDocID.ToString & "." & SourceDocInfo.Extension.Trim()
        Dim strFullFileNameInContainter2 As String = IO.Path.Combine(strFullFolderPathInContainter2, strCFD2)

        If SourceDocInfo.Type = Document.enumDocumentType.eDocument Then
            'create copy
            Try
                ' Only the two container paths are sent to the server.
                DocTransfer.CopyDocument(strFullFileNameInContainter, strFullFileNameInContainter2)
            Catch ex As Exception
                'no file behind the copy's record, so the record goes too
                Call New datDocuments().DeleteDocument(DestDocID)
                ' A bare Throw rethrows the original exception with its stack trace intact.
                Throw
            End Try
        End If

        Return DestDocID

    End Function

#End Region

#Region " Transport Type enumerator and its get method (getdocument)  "

    ''' <summary>
    ''' GetDocument chooses the local destination and file name from this value.
    ''' </summary>
    Public Enum GetDocumentType As Integer
        View = 0
        CheckOut = 1
        Preview = 2
        [Get] = 3
    End Enum

#End Region

End Class
