' Handles file and folder work and concurrent-user seats for its callers. Uploads are written to a
' Temp folder under Application.StartupPath and copied to their destination only when their MD5
' hash, as computed by busOther, equals the hash the caller sends. A chunked upload needs one
' SaveEotFile call per chunk, all with the same GUID and in order, and then one
' MoveFinishedChunkedEotFile call. Seats live in the shared SharedItems.ActiveUsers list: Login
' adds a seat with a two-minute lease, KeepLicUpToDate renews it and Logout removes it. Lapsed
' leases are dropped before seats are counted or listed, and inheriting MarshalByRefObject lets an
' instance be called by reference across application domain boundaries.
Imports GarroLia.Docs.Framework.Core
Imports System.IO
Imports System.Windows.Forms

Public Class busDocumentTransfer
    Inherits MarshalByRefObject

    Public Sub DeleteDocument(ByVal FileContainerPath As String)
        ' The existence check makes a call for a missing file a no-op instead of relying on
        ' File.Delete's own handling.
        If File.Exists(FileContainerPath) Then
            Call File.Delete(FileContainerPath)
        End If
    End Sub

    Public Sub DeleteFolder(ByVal FolderContainerPath As String)
        If Directory.Exists(FolderContainerPath) Then
            ' The True argument deletes the folder together with all files and subfolders inside
            ' it.
            Call Directory.Delete(FolderContainerPath, True)
        End If
    End Sub

    Public Sub CreateFolder(ByVal FolderContainerPath As String)
        If Directory.Exists(FolderContainerPath) = False Then
            ' CreateDirectory also creates any missing parent folders along the path.
            Call Directory.CreateDirectory(FolderContainerPath)
        End If
    End Sub


    Public Sub CreateInitialCabinetFolder(ByVal ContainerPath As String)
        If Directory.Exists(ContainerPath) = False Then
            Call Directory.CreateDirectory(ContainerPath)
        End If
    End Sub

    Public Function GetFileSize(ByVal PathToFile As String) As Integer
        Try
            ' The path is trimmed before the lookup. A missing file, a bad path, or a length above
            ' Integer.MaxValue that makes CInt overflow all throw and give 0.
            Return CInt(My.Computer.FileSystem.GetFileInfo(PathToFile.Trim).Length)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Sub CopyDocument(ByVal PathToSourceFile As String, ByVal PathToDestinationFile As String)
        ' The True argument overwrites an existing destination file.
        File.Copy(PathToSourceFile, PathToDestinationFile, True)
    End Sub

    Public Function GetPartOfEOTFile(ByVal UNCPathTOFile As String, ByVal offset As Integer, ByVal ChunckSize As Integer, ByRef BytesRead As Integer) As Byte()
        Dim DataFile As FileStream = File.Open(UNCPathTOFile, FileMode.Open, FileAccess.Read, FileShare.Read)

        ' VB array bounds are inclusive, so the buffer holds ChunckSize + 1 bytes; only the first
        ' BytesRead bytes are file data.
        Dim FileDataArray(0 To ChunckSize) As Byte
        DataFile.Seek(offset, SeekOrigin.Begin)
        ' Read may return fewer bytes than asked near the end of the file. For example, a 10-byte
        ' file with offset 8 and ChunckSize 4 gives BytesRead 2, and an offset at or past the end
        ' gives 0, so a caller moves the offset on by BytesRead.
        BytesRead = DataFile.Read(FileDataArray, 0, ChunckSize)
        DataFile.Flush()
        DataFile.Close()
        Return FileDataArray
    End Function

    Public Function SaveEotFile(ByVal FileContainerPath As String, ByVal HashToCompare As String, ByVal DataFile As Byte()) As Boolean
        Dim DirTempPath As String = String.Empty
        Dim FileTempName As String = String.Empty
        Dim FullPathFileTemp As String = String.Empty
        Try
            DirTempPath = Path.Combine(Application.StartupPath, "Temp")
            If Directory.Exists(DirTempPath) = False Then
                Call Directory.CreateDirectory(DirTempPath)
            End If

            ' A fresh GUID name keeps concurrent uploads from sharing a temporary file.
            FileTempName = Guid.NewGuid.ToString + ".tmp"
            FullPathFileTemp = Path.Combine(DirTempPath, FileTempName)
            Dim busOther As New busOther
            Call busOther.ConvertByteArrayToFile(FullPathFileTemp, DataFile)
            ' The destination folder is created before the hash check, so it exists even when the
            ' upload is rejected.
            If Directory.Exists(Path.GetDirectoryName(FileContainerPath)) = False Then
                Call Directory.CreateDirectory(Path.GetDirectoryName(FileContainerPath))
            End If

            ' On a hash mismatch the code falls through to the end of the function, which returns
            ' the default False.
            If HashToCompare = busOther.GetMD5Hash(FullPathFileTemp) Then
                Call File.Copy(FullPathFileTemp, FileContainerPath, True)
                Return True
            End If
        Catch ex As Exception
            Throw ex
        Finally
            ' The temporary file is removed whether the copy succeeded, the hash failed or an
            ' exception was rethrown; errors from the cleanup are swallowed so they cannot hide
            ' the result.
            Try
                If File.Exists(FullPathFileTemp) Then
                    Call File.Delete(FullPathFileTemp)
                End If
            Catch ex As Exception

            End Try

        End Try

    End Function

    ''' <summary>
    ''' Each call appends one chunk to Temp\GUIDName.tmp, so chunks must arrive in order and exactly
    ''' once. A repeated or skipped chunk changes the file and makes the later hash check fail.
    ''' </summary>
    Public Sub SaveEotFile(ByVal GUIDName As String, ByVal DataFileCHUNK As Byte(), ByVal BytesRead As Integer)
        Dim DirTempPath As String = String.Empty
        Dim FileTempName As String = String.Empty
        Dim FullPathFileTemp As String = String.Empty
        DirTempPath = Path.Combine(Application.StartupPath, "Temp")
        If Directory.Exists(DirTempPath) = False Then
            Call Directory.CreateDirectory(DirTempPath)
        End If

        FileTempName = GUIDName + ".tmp"
        ' GetPathInsideFolder rejects a GUIDName such as "..\x" that would place the file outside
        ' the Temp folder.
        FullPathFileTemp = GetPathInsideFolder(DirTempPath, FileTempName)

        ' FileMode.Append creates the file on the first chunk and adds to its end on later chunks.
        ' Only BytesRead bytes are written, so unused buffer bytes are left out.
        Dim sourceStream As New FileStream(FullPathFileTemp, FileMode.Append, FileAccess.Write)
        Call sourceStream.Write(DataFileCHUNK, 0, BytesRead)
        Call sourceStream.Flush()
        Call sourceStream.Close()
    End Sub

    Private Function GetPathInsideFolder(ByVal BaseFolder As String, ByVal FileName As String) As String
        ' Adding one trailing separator to the base stops a sibling folder from passing the prefix
        ' test. For example, "C:\App\TempOther\a.tmp" does not start with "C:\App\Temp\".
        Dim fullBase As String = Path.GetFullPath(BaseFolder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) + Path.DirectorySeparatorChar
        ' GetFullPath resolves ".." segments, and Path.Combine returns FileName itself when it is
        ' rooted. For example, base "C:\App\Temp" with "..\x.tmp" gives "C:\App\x.tmp", which
        ' fails the check below.
        Dim fullPath As String = Path.GetFullPath(Path.Combine(BaseFolder, FileName))
        If Not fullPath.StartsWith(fullBase, StringComparison.OrdinalIgnoreCase) Then
            Throw New ArgumentException("The file name must refer to a file inside the temporary folder.", "FileName")
        End If
        Return fullPath
    End Function

    Public Function GetFileInfo(ByVal FileContainerPath As String) As FileInfo
        Return My.Computer.FileSystem.GetFileInfo(FileContainerPath)
    End Function

    Public Function MoveFinishedChunkedEotFile(ByVal FileGUID As String, ByVal FileContainerPath As String, ByVal HashToCompare As String) As Boolean
        Dim FullPathFileTemp As String = String.Empty
        Dim DirTempPath As String = String.Empty
        DirTempPath = Path.Combine(Application.StartupPath, "Temp")
        FullPathFileTemp = GetPathInsideFolder(DirTempPath, FileGUID + ".tmp")
        Try


            If Directory.Exists(Path.GetDirectoryName(FileContainerPath)) = False Then
                Call Directory.CreateDirectory(Path.GetDirectoryName(FileContainerPath))
            End If

            Dim busOther As New busOther

            ' The hash covers every chunk appended so far, so it matches only once the whole file
            ' has arrived intact.
            If HashToCompare = busOther.GetMD5Hash(FullPathFileTemp) Then
                Call File.Copy(FullPathFileTemp, FileContainerPath, True)
                Return True
            End If

            Return False
        Catch ex As Exception
            Throw ex
        Finally
            ' The temporary file is deleted even after a mismatch, so a rejected chunked upload
            ' must start again from its first chunk.
            Try
                If File.Exists(FullPathFileTemp) Then
                    Call File.Delete(FullPathFileTemp)
                End If
            Catch ex As Exception

            End Try

        End Try

    End Function

    Public Function GetFileInContainer(ByVal UNCPathTOFile As String) As Byte()
        Try
            ' Nothing is returned both for a missing file and for any read error, so callers
            ' cannot tell the two apart.
            If File.Exists(UNCPathTOFile) Then
                Dim oOther As New busOther
                Return oOther.ConvertFileIntoByteArray(UNCPathTOFile)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function GetTextFromFile(ByVal PathToFile As String) As String
        Dim oTextExtraction As New busTextExtraction
        Return oTextExtraction.GetText(PathToFile)
    End Function

    Public Function GetActiveUsrs() As DataTable
        ' The list stays Nothing until the first Login, and then the method returns Nothing rather
        ' than an empty table; DropLapsedSeats is reached only after this check because it uses
        ' the list directly.
        If SharedItems.ActiveUsers IsNot Nothing Then
            DropLapsedSeats()
            Dim LogDT As New DataTable()
            Dim UniqueID As New DataColumn("UniqueID", Type.GetType("System.String"))
            Dim UserName As New DataColumn("UserName", Type.GetType("System.String"))
            Dim ComputerIP As New DataColumn("ComputerIP", Type.GetType("System.String"))
            Dim ComputerName As New DataColumn("ComputerName", Type.GetType("System.String"))
            Dim TimeStamp As New DataColumn("TimeStamp", Type.GetType("System.DateTime"))

            LogDT.Columns.Add(UniqueID)
            LogDT.Columns.Add(UserName)
            LogDT.Columns.Add(ComputerIP)
            LogDT.Columns.Add(ComputerName)
            LogDT.Columns.Add(TimeStamp)

            Dim drLog As DataRow
            ' Rows follow the list order, and each TimeStamp is the time the seat's lease ends.
            For Each logitm As CommomStructures.UserLog In SharedItems.ActiveUsers
                drLog = LogDT.NewRow()
                drLog.Item("UniqueID") = logitm.UniqueID
                drLog.Item("UserName") = logitm.UserName
                drLog.Item("ComputerIP") = logitm.ComputerIP
                drLog.Item("ComputerName") = logitm.ComputerName
                drLog.Item("TimeStamp") = logitm.TimeStamp


                Call LogDT.Rows.Add(drLog)
            Next
            Return LogDT
        End If
        Return Nothing
    End Function

    Public Sub KeepLicUpToDate(ByVal UniqueID As String)
        If SharedItems.ActiveUsers IsNot Nothing Then
            For x As Integer = 0 To SharedItems.ActiveUsers.Count - 1
                ' Only the first entry with a matching ID is renewed, to two minutes from now, so
                ' a client must call this method more often than every two minutes to keep its
                ' seat.
                If SharedItems.ActiveUsers.Item(x).UniqueID = UniqueID Then
                    Dim theUser As CommomStructures.UserLog
                    theUser = SharedItems.ActiveUsers.Item(x)
                    theUser.TimeStamp = DateTime.Now.AddMinutes(2)
                    ' The changed copy is written back by index so the list holds the new
                    ' TimeStamp.
                    SharedItems.ActiveUsers.Item(x) = theUser
                    Exit For
                End If
            Next
        End If
    End Sub

    Public Function Login(ByVal UserName As String, ByVal ComputerIP As String, ByVal ComputerName As String) As String
        If SharedItems.ActiveUsers Is Nothing Then
            SharedItems.ActiveUsers = New List(Of CommomStructures.UserLog)
        End If

        Dim inside As New busOther
        Dim MAXUSRCOUNT As Integer = inside.GetMaxUserCount

        ' Lapsed seats are removed before counting so they free room. For example, with a limit of
        ' 5 and five entries of which one has lapsed, the count falls to 4 and the login succeeds.
        DropLapsedSeats()
        If SharedItems.ActiveUsers.Count < MAXUSRCOUNT Then
            Dim NewID As String
            Dim NewUser As CommomStructures.UserLog
            NewUser = New CommomStructures.UserLog()
            NewID = Guid.NewGuid.ToString()
            NewUser.UniqueID = NewID
            NewUser.UserName = UserName
            NewUser.ComputerIP = ComputerIP
            NewUser.ComputerName = ComputerName
            NewUser.TimeStamp = DateTime.Now.AddMinutes(2)
            SharedItems.ActiveUsers.Add(NewUser)
            Return NewUser.UniqueID
        Else
            ' This fixed string is returned in place of a GUID seat ID when no seat is free.
            Return "MAXUSERCOUNTREACHED"
        End If
    End Function

    ''' <summary>Gives back the seats whose lease (TimeStamp) has run out: their clients ended without logging out.</summary>
    Private Sub DropLapsedSeats()
        ' TimeStamp is an expiry time rather than a login time. A seat stamped 10:02 stays until a
        ' call after 10:02 finds it lapsed.
        SharedItems.ActiveUsers.RemoveAll(Function(user) user.TimeStamp < DateTime.Now)
    End Sub

    Public Function Logout(ByVal UniqueID As String) As Boolean
        Dim Flag As Boolean = False
        If SharedItems.ActiveUsers IsNot Nothing Then
            For Each user As CommomStructures.UserLog In SharedItems.ActiveUsers
                If user.UniqueID = UniqueID Then
                    ' Exit For right after Remove stops the loop before it can move on through the
                    ' changed list.
                    SharedItems.ActiveUsers.Remove(user)
                    Flag = True
                    Exit For
                End If
            Next
        End If
        Return Flag
    End Function

    Public Function GenerateNewCode(Optional ByVal Name As String = "Unregistered") As String
        Dim FullPathFileTemp As String = Path.Combine(My.Application.Info.DirectoryPath, "versionconfig.dat")

        ' When versionconfig.dat is missing, busOther's SaveEncrptedFile is called first; in both
        ' branches the method returns the text read from that path.
        If Not File.Exists(FullPathFileTemp) Then
            Dim bs As New busOther
            bs.SaveEncrptedFile(Name, 2, Date.Now.AddDays(30))
            Return My.Computer.FileSystem.ReadAllText(FullPathFileTemp)
        Else
            Return My.Computer.FileSystem.ReadAllText(FullPathFileTemp)
        End If
    End Function

    Public Function GetNewCode(Optional ByVal Name As String = "Unregistered") As String
        Dim bs As New busOther
        Return bs.GetNewCode(Name, 0, Date.Now.AddDays(-30))
    End Function

    Public Sub WriteActivatedCode(ByVal Key As String)
        Dim FullPathFileTemp As String = Path.Combine(My.Application.Info.DirectoryPath, "versionconfig.dat")
        ' The False argument replaces the whole file content with Key instead of appending to it.
        My.Computer.FileSystem.WriteAllText(FullPathFileTemp, Key, False)
    End Sub

    Public Function HasServerExpired() As Boolean
        Dim bs As New busOther

        Return bs.HasServerExpired()
    End Function
End Class
