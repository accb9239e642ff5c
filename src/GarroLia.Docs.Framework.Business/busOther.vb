Imports System.Data
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Text
Imports System.IO
Imports GarroLia.Docs.Framework.Business.RandomPassword

Public Class busOther
    Sub New()
        key = System.Text.Encoding.ASCII.GetBytes("REPLACE_WITH_24_BYTE_KEY")
        iv = System.Text.Encoding.ASCII.GetBytes("IV_8BYTE")
    End Sub
    Private key As Byte()
    Private iv As Byte()

    Public Function GetImageIndex(ByVal Extension As String) As Byte
        'This function is used to get the appropriate image index of a 16x16 icon for the specific file extension.
        Select Case Extension.Trim.Replace(".", "")
            Case "doc"
                Return 5
            Case "msg"
                Return 3
            Case "tif"
                Return 6
            Case "jpg"
                Return 6
            Case "jpeg"
                Return 6
            Case "csv"
                Return 2
            Case "xls"
                Return 2
            Case "xml"
                Return 2
            Case Else
                Return 4
        End Select
    End Function

    Public Function GetFileSizeString(ByRef FileSize As Double) As String
        If FileSize < 1024 Then
            Return FileSize.ToString & " bytes"
        End If
        If FileSize >= 1024 And FileSize < 1048576 Then
            Return (Math.Round(FileSize / 1024, 2)).ToString & " KB"
        End If
        If FileSize >= 1048576 Then
            Return (Math.Round(FileSize / 1048576, 2)).ToString & " MB"
        End If
        Return ""
    End Function

    Public Sub DoGenericSQLFillDatatable(ByVal SqlQuery As String, ByRef dtResults As DataTable)

        Dim d As New Data.datOther
        d.DoGenericSQLFillDatatable(SqlQuery, dtResults)

    End Sub

    Public Function GetMD5Hash(ByVal strFilePath As String) As String
        Try
            If Not File.Exists(strFilePath) Then Throw New Exception("Hash Failed. Cannot find file " & strFilePath)
            Dim _fileStream As New FileStream(strFilePath, FileMode.Open, FileAccess.Read, FileShare.Read, 8192)
            Dim _csp As New MD5CryptoServiceProvider
            _csp.ComputeHash(_fileStream) : _fileStream.Close()
            Dim _hash() As Byte = _csp.Hash
            Dim _sb As New Text.StringBuilder
            For Each _byte As Byte In _hash
                _sb.Append(String.Format("{0:X2}", _byte))
            Next
            Return _sb.ToString()
        Catch ex As Exception
            Return "<<<<FILEHASHFAILED>>>>"
        End Try
    End Function
    Public Function ConvertFileIntoByteArray(ByVal FilePath As String) As Byte()
        Dim fs As FileStream = File.Open(FilePath, FileMode.Open, FileAccess.Read, FileShare.Read)
        Dim len As Long = fs.Length
        Dim bytefiledata(CInt(len - 1)) As Byte
        fs.Read(bytefiledata, 0, CInt(len))
        fs.Close()
        Return bytefiledata
    End Function

    Public Function ConvertByteArrayToFile(ByVal strPathToCreateFile As String, ByVal FileByteArray As Byte()) As Boolean
        Dim oFileStream As New System.IO.FileStream(strPathToCreateFile, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        oFileStream.Write(FileByteArray, 0, FileByteArray.Length)
        oFileStream.Flush()
        oFileStream.Close()
        Return True
    End Function

    Public Shared Function GetUniqueFileName(ByVal DirPath As String, ByVal LogFileName As String) As Integer
        Dim n As Integer = 1
        For i As Integer = 1 To 10000
            If IO.File.Exists(IO.Path.Combine(DirPath, LogFileName & "_" & n.ToString & ".log")) = False Then
                Return n
            End If
            n += 1
        Next
        Throw New Exception("Unable to be unique filename.")
    End Function

    Public Function RemoveInvalidFileNameChars(ByVal FileName As String, Optional ByVal Replacement As String = "") As String
        FileName = FileName.Replace("\", Replacement)
        FileName = FileName.Replace("/", Replacement)
        FileName = FileName.Replace(":", Replacement)
        FileName = FileName.Replace("?", Replacement)
        FileName = FileName.Replace("""", Replacement)
        FileName = FileName.Replace("<", Replacement)
        FileName = FileName.Replace(">", Replacement)
        FileName = FileName.Replace("|", Replacement)
        FileName = FileName.Replace("*", Replacement)
        Return FileName
    End Function

    Public Function GetUniqueFileName(ByVal RootDir As String, ByVal FileNameWithoutExt As String, ByVal FileExtension As String) As String
        Try
            If FileExtension.StartsWith(".") = False Then FileExtension = "." & FileExtension.Trim
            Dim uniqueid As String = Guid.NewGuid.ToString & FileExtension
            Dim NewFilename As String = RemoveInvalidFileNameChars(FileNameWithoutExt)
            If String.IsNullOrEmpty(NewFilename.Trim) Then
                uniqueid = Guid.NewGuid.ToString & FileExtension
                Return (uniqueid)
            End If

            'Check if file does not exists
            If IO.File.Exists(IO.Path.Combine(RootDir, NewFilename & FileExtension)) = False Then
                Return NewFilename & FileExtension
            End If

            Dim n As Integer = 1
            For i As Integer = 1 To 1000

                'If UniqueFileName increamental combination does not exist
                If IO.File.Exists(IO.Path.Combine(RootDir, NewFilename & "_" & n.ToString & FileExtension)) = False Then
                    Return NewFilename & "_" & n.ToString & FileExtension
                End If

                n += 1
            Next
            uniqueid = Guid.NewGuid.ToString & FileExtension
            Return (uniqueid)
        Catch ex As Exception
            Return Guid.NewGuid.ToString & FileExtension
        End Try
    End Function

    Public Function Encrypt(ByVal plainText As String) As String

        'http://www.codeproject.com/KB/aspnet/PageLevelTripleDES.aspx

        Dim byteConverter As New System.Text.UTF8Encoding
        Dim Original() As Byte = byteConverter.GetBytes(plainText)

        Dim TripleDES As New System.Security.Cryptography.TripleDESCryptoServiceProvider

        Dim Encryptor As ICryptoTransform = TripleDES.CreateEncryptor(key, iv)

        Dim memStream As New System.IO.MemoryStream
        Dim encryptStream As New System.Security.Cryptography.CryptoStream(memStream, Encryptor, System.Security.Cryptography.CryptoStreamMode.Write)
        encryptStream.Write(Original, 0, Original.Length)
        encryptStream.FlushFinalBlock()

        memStream.Position = 0
        Dim returnThis() As Byte
        ReDim returnThis(CInt(memStream.Length - 1))

        memStream.Read(returnThis, 0, CInt(memStream.Length))

        encryptStream.Close()

        Dim base64String As String
        base64String = Convert.ToBase64String(returnThis)
        Return base64String

    End Function

    Public Function Decrypt(ByVal Encrypted_Base64String As String) As String
        'Convert the base64 to byte array
        Dim plainTextBytes As Byte() = Convert.FromBase64String(Encrypted_Base64String)

        Dim byteConverter As New System.Text.UTF8Encoding

        Dim TripleDES As New System.Security.Cryptography.TripleDESCryptoServiceProvider

        Dim Decryptor As ICryptoTransform = TripleDES.CreateDecryptor(key, iv)

        Dim memStream As New System.IO.MemoryStream
        Dim encryptStream As New System.Security.Cryptography.CryptoStream(memStream, _
                                                                           Decryptor, System.Security.Cryptography.CryptoStreamMode.Write)
        encryptStream.Write(plainTextBytes, 0, plainTextBytes.Length)
        encryptStream.FlushFinalBlock()

        memStream.Position = 0
        Dim returnThis() As Byte
        ReDim returnThis(CInt(memStream.Length - 1))

        memStream.Read(returnThis, 0, CInt(memStream.Length))


        encryptStream.Close()

        Dim byteConverter1 As New System.Text.UTF8Encoding()

        'Return the original String.
        Return byteConverter1.GetString(returnThis)
    End Function

    Private Function GetEncryptedMACAddress() As String
        Dim macid As New busFingerPrint
        macid.UseBaseID = False
        macid.UseBiosID = False
        macid.UseCpuID = False
        macid.UseDiskID = False
        macid.UseMacID = True
        macid.UseVideoID = False

        Return macid.Value
    End Function
    Public Sub MakeOfficeOpenInsideBrowser()
        'In some cases windows show openning the file in a new window.
        'Add BrowserFlags to the registry of  MS office 2003, 2007 and 2010
        'Set value to 80000000 to disable opening the file in a new window
        'Set value to 80000024 to enable opening the file in a new window in specific cases
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\Word.Document.8", "BrowserFlags", &H80000024, RegistryValueKind.DWord)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\Word.RTF.8", "BrowserFlags", &H80000024, RegistryValueKind.DWord)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\Word.Document.12", "BrowserFlags", &H80000024, RegistryValueKind.DWord)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\Word.DocumentMacroEnabled.12", "BrowserFlags", &H80000024, RegistryValueKind.DWord)

        ' Set to 0x80000A00
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\Excel.Sheet.8", "BrowserFlags", &H80000A00, RegistryValueKind.DWord)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\Excel.Sheet.12", "BrowserFlags", &H80000A00, RegistryValueKind.DWord)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\Excel.SheetMacroEnabled.12", "BrowserFlags", &H80000A00, RegistryValueKind.DWord)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\Excel.SheetBinaryMacroEnabled.12", "BrowserFlags", &H80000A00, RegistryValueKind.DWord)

        'Set to 0x800000A0
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\PowerPoint.Show.8", "BrowserFlags", &H800000A0, RegistryValueKind.DWord)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\PowerPoint.Show.12", "BrowserFlags", &H800000A0, RegistryValueKind.DWord)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\PowerPoint.ShowMacroEnabled.12", "BrowserFlags", &H800000A0, RegistryValueKind.DWord)
        'Not sure if slideshow is different from show
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\PowerPoint.SlideShow.8", "BrowserFlags", &H800000A0, RegistryValueKind.DWord)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\PowerPoint.SlideShow.12", "BrowserFlags", &H800000A0, RegistryValueKind.DWord)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Classes\PowerPoint.SlideShowMacroEnabled.12", "BrowserFlags", &H800000A0, RegistryValueKind.DWord)
    End Sub

    Public Sub SaveEncrptedFile(ByVal Name As String, ByVal MaxAllowedUsers As Integer, ByVal DateExpires As Date)
        Dim strMACAddress As String = GetEncryptedMACAddress()

        Dim mybuilder As New System.Text.StringBuilder

        With mybuilder
            .Append("MACADDRESS=")
            .Append(strMACAddress.ToString.Trim)
            .Append(";")

            .Append("MAXUSERS=")
            .Append(MaxAllowedUsers.ToString.Trim)
            .Append(";")

            .Append("ExpiresOn=")
            .Append(DateExpires.ToString("yyyy-MM-dd").Trim)
        End With

        Dim bi As New busOther
        Dim strFinalPassword As String = String.Empty
        Dim strEncrypted As String
        strEncrypted = bi.Encrypt(mybuilder.ToString.Trim).Trim
        For i As Integer = 0 To strEncrypted.ToCharArray.Length - 1
            If i = 0 Then
                strFinalPassword += strEncrypted.Substring(i, 1)
            ElseIf i = strEncrypted.ToCharArray.Length - 1 Then
                strFinalPassword += strEncrypted.Substring(i, 1)
            Else
                strFinalPassword += RandomPassword.Generate(2) & strEncrypted.Substring(i, 1)
            End If
        Next i

        My.Computer.FileSystem.WriteAllText(IO.Path.Combine(My.Application.Info.DirectoryPath, "versionconfig.dat"), strFinalPassword, False)
    End Sub
    Public Function GetNewCode(ByVal Name As String, ByVal MaxAllowedUsers As Integer, ByVal DateExpires As Date) As String
        Dim strMACAddress As String = GetEncryptedMACAddress()

        Dim mybuilder As New System.Text.StringBuilder

        With mybuilder
            .Append("MACADDRESS=")
            .Append(strMACAddress.ToString.Trim)
            .Append(";")

            .Append("MAXUSERS=")
            .Append(MaxAllowedUsers.ToString.Trim)
            .Append(";")

            .Append("ExpiresOn=")
            .Append(DateExpires.ToString("yyyy-MM-dd").Trim)
        End With

        Dim bi As New busOther
        Dim strFinalPassword As String = String.Empty
        Dim strEncrypted As String
        strEncrypted = bi.Encrypt(mybuilder.ToString.Trim).Trim
        For i As Integer = 0 To strEncrypted.ToCharArray.Length - 1
            If i = 0 Then
                strFinalPassword += strEncrypted.Substring(i, 1)
            ElseIf i = strEncrypted.ToCharArray.Length - 1 Then
                strFinalPassword += strEncrypted.Substring(i, 1)
            Else
                strFinalPassword += RandomPassword.Generate(2) & strEncrypted.Substring(i, 1)
            End If
        Next i
        Return strFinalPassword
    End Function

    Public Function GetMaxUserCount() As Integer
        Dim registrationkey As String = My.Computer.FileSystem.ReadAllText(IO.Path.Combine(My.Application.Info.DirectoryPath, "versionconfig.dat"))
        Dim DeflatedString As String = String.Empty
        For i As Integer = 0 To registrationkey.ToCharArray.Length - 1 Step 3
            DeflatedString += registrationkey.Substring(i, 1)
        Next i
        DeflatedString += registrationkey.Substring(registrationkey.ToCharArray.Length - 1, 1)
        Dim bi As New busOther
        Dim strDecrypted As String
        strDecrypted = bi.Decrypt(DeflatedString.Trim).Trim
        Dim words As String() = strDecrypted.Split(New Char() {";"c})
        CompareMACIds(strDecrypted)

        Dim MaxUsers As Integer = 0
        Dim word As String
        For Each word In words
            If word.StartsWith("MAXUSERS=") Then
                word = word.Replace("MAXUSERS=", String.Empty)
                MaxUsers = CInt(word.Trim)
                Exit For
            End If
        Next

        Return MaxUsers
    End Function


    Public Function HasServerExpired() As Boolean
        If IO.File.Exists(IO.Path.Combine(My.Application.Info.DirectoryPath, "versionconfig.dat")) = False Then
            SaveEncrptedFile("Unregistered", 2, Date.Now.AddDays(29))
        End If
        If IO.File.Exists(IO.Path.Combine(My.Application.Info.DirectoryPath, "versionconfig.dat")) = False Then
            Return True
        End If

        Dim registrationkey As String = My.Computer.FileSystem.ReadAllText(IO.Path.Combine(My.Application.Info.DirectoryPath, "versionconfig.dat"))
        Dim DeflatedString As String = String.Empty
        For i As Integer = 0 To registrationkey.ToCharArray.Length - 1 Step 3
            DeflatedString += registrationkey.Substring(i, 1)
        Next i
        DeflatedString += registrationkey.Substring(registrationkey.ToCharArray.Length - 1, 1)
        Dim bi As New busOther
        Dim strDecrypted As String
        strDecrypted = bi.Decrypt(DeflatedString.Trim).Trim
        Dim words As String() = strDecrypted.Split(New Char() {";"c})
        CompareMACIds(strDecrypted)

        Dim ExpiresOn As Date = Nothing
        Dim word As String
        For Each word In words
            If word.StartsWith("ExpiresOn=") Then
                word = word.Replace("ExpiresOn=", String.Empty)
                ExpiresOn = CDate(word.Trim)
                Exit For
            End If
        Next

        If DateTime.Now < ExpiresOn Then Return False
        Return True

    End Function


    Private Sub CompareMACIds(ByVal DeflatedText As String)
        Dim words As String() = DeflatedText.Trim.Split(New Char() {";"c})
        Dim EncryptedMACAddress As String = String.Empty

        Dim word As String
        For Each word In words
            If word.StartsWith("MACADDRESS=") Then
                EncryptedMACAddress = word.Replace("MACADDRESS=", String.Empty)
                Exit For
            End If
        Next
        Dim encrypted As String = GetEncryptedMACAddress()
        If encrypted.Trim = EncryptedMACAddress.Trim Then
        Else
            Throw New Exception("Invalid registration.  Please contact support@docvendor.example to obtain a new key.  Error number F9001-A14.")
        End If
    End Sub

End Class
