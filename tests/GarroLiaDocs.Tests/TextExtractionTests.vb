' Writes files of nine kinds holding known words into the fixture's temporary folder and checks
' that the server's GetTextFromFile gives those words back. Page draws words in black on a white
' bitmap. The bmp, jpg and png cases save that bitmap as it is. WriteTiff turns one such page per
' word into a two-frame TIFF, WriteDocx zips a minimal Word package, and the doc and pdf cases
' copy sample files from the test output folder. Each result has its spaces and line breaks
' collapsed before it is compared, and the file must then open for writing with no sharing.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports BitMiracle.LibTiff.Classic
Imports ICSharpCode.SharpZipLib.Zip

''' <summary>Full-text extraction through the server, as frmFullTextSearch calls it, on files with known words.</summary>
<Collection("Server")>
Public Class TextExtractionTests

    Public Sub New()
        ServerFixture.Ensure()
    End Sub

    Private Shared Function Page(ByVal Words As String) As Bitmap
        Dim bmp As New Bitmap(900, 200)
        Using g As Graphics = Graphics.FromImage(bmp), f As New Font(FontFamily.GenericSansSerif, 48)
            g.Clear(Color.White)
            g.DrawString(Words, f, Brushes.Black, 20, 50)
        End Using
        Return bmp
    End Function

    ''' <summary>A multi-page greyscale TIFF (libgdiplus cannot add frames, so LibTiff.NET writes it).</summary>
    Private Shared Sub WriteTiff(ByVal FileName As String, ByVal ParamArray Pages() As Bitmap)
        Using tif As Tiff = Tiff.Open(FileName, "w")
            For i As Integer = 0 To Pages.Length - 1
                Dim bmp As Bitmap = Pages(i)
                ' Each frame is 8-bit, one sample per pixel with black at zero, and uses a single
                ' strip for the whole height, so each scanline can be written by its row number
                ' alone.
                tif.SetField(TiffTag.IMAGEWIDTH, bmp.Width) : tif.SetField(TiffTag.IMAGELENGTH, bmp.Height)
                tif.SetField(TiffTag.BITSPERSAMPLE, 8) : tif.SetField(TiffTag.SAMPLESPERPIXEL, 1)
                tif.SetField(TiffTag.PHOTOMETRIC, Photometric.MINISBLACK) : tif.SetField(TiffTag.ROWSPERSTRIP, bmp.Height)
                ' PAGENUMBER takes the zero-based page and the total, so the second page of two is
                ' written as 1 of 2.
                tif.SetField(TiffTag.SUBFILETYPE, FileType.PAGE) : tif.SetField(TiffTag.PAGENUMBER, i, Pages.Length)
                For y As Integer = 0 To bmp.Height - 1
                    ' The red channel becomes the grey value; it matches the other channels
                    ' because the page is drawn only in black on white.
                    tif.WriteScanline(Enumerable.Range(0, bmp.Width).Select(Function(x) bmp.GetPixel(x, y).R).ToArray(), y)
                Next
                ' WriteDirectory closes the current frame, so the next round of SetField calls
                ' starts a new page.
                tif.WriteDirectory()
            Next
        End Using
    End Sub

    Private Shared Sub WriteDocx(ByVal FileName As String, ByVal Words As String)
        Dim parts As New Dictionary(Of String, String) From {
            {"[Content_Types].xml", "<?xml version=""1.0""?><Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Override PartName=""/word/document.xml"" ContentType=""application/vnd.openxmlformats-officedocument.wordprocessingml.document.main+xml""/></Types>"},
            {"word/document.xml", "<?xml version=""1.0""?><w:document xmlns:w=""http://schemas.openxmlformats.org/wordprocessingml/2006/main""><w:body><w:p><w:r><w:t>" & Words & "</w:t></w:r></w:p></w:body></w:document>"}}
        ' Disposing the stream finishes the zip's central directory and closes the file; a reader
        ' needs both.
        Using zip As New ZipOutputStream(File.Create(FileName))
            For Each part In parts
                zip.PutNextEntry(New ZipEntry(part.Key))
                Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(part.Value)
                zip.Write(data, 0, data.Length)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The tif case ignores Words when it draws and expects the two pages' words joined in page
    ''' order. An unknown extension expects empty text, even though its file holds the words.
    ''' </summary>
    <Theory>
    <InlineData("docx", "Harvest ledger balance")>
    <InlineData("doc", "Harvest ledger balance")>
    <InlineData("rtf", "Harvest ledger balance")>
    <InlineData("pdf", "Harvest ledger balance")>
    <InlineData("tif", "HARVEST LEDGER")>
    <InlineData("bmp", "HARVEST")>
    <InlineData("jpg", "HARVEST")>
    <InlineData("png", "HARVEST")>
    <InlineData("xyz", "")>
    Public Sub TextComesBackFromEachKindOfFile(ByVal Extension As String, ByVal Words As String)
        Dim name As String = Path.Combine(ServerFixture.DataFolder, "text." & Extension)
        Select Case Extension
            Case "docx" : WriteDocx(name, Words)
            ' The True overwrite flag lets the copy replace a file already at that name.
            Case "doc", "pdf" : File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "sample." & Extension), name, True)
            Case "rtf" : File.WriteAllText(name, "{\rtf1\ansi{\fonttbl{\f0 Arial;}}\f0 " & Words & "\par}")
            Case "tif" : WriteTiff(name, Page("HARVEST"), Page("LEDGER"))
            Case "bmp" : Page(Words).Save(name, ImageFormat.Bmp)
            Case "jpg" : Page(Words).Save(name, ImageFormat.Jpeg)
            Case "png" : Page(Words).Save(name, ImageFormat.Png)
            Case Else : File.WriteAllText(name, Words)
        End Select
        Dim transfer As busDocumentTransfer = CType(Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)
        ' Splitting on space, CR and LF and dropping empty entries turns "Harvest\r\nledger
        ' balance\n" into "Harvest ledger balance", so line layout does not matter between
        ' formats.
        Dim found As String = String.Join(" ", transfer.GetTextFromFile(name).Split(New Char() {" "c, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries))
        Assert.Equal(Words, found)
        ' Extraction leaves the file free: it opens for writing with no sharing.
        File.Open(name, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Dispose()
    End Sub

End Class
