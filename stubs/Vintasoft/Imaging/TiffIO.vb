' Stands in for VintaSoft Imaging's TIFF codec: reads and writes multi-page TIFF through the NuGet package
' BitMiracle.LibTiff.NET (libgdiplus cannot add pages); other image files are read with System.Drawing.
Imports System.Runtime.InteropServices
Imports BitMiracle.LibTiff.Classic

Namespace Vintasoft.Imaging.Tiff
    Public Enum TiffCompression
        None
        LZW
    End Enum

    Public Class TiffFile
        Implements IDisposable
        Private ReadOnly tif As Global.BitMiracle.LibTiff.Classic.Tiff
        Private ReadOnly mPages As New List(Of TiffPage)

        Public Sub New(path As String)
            tif = TiffIO.OpenMemory(File.ReadAllBytes(path), path)
            For i = 0 To tif.NumberOfDirectories() - 1
                mPages.Add(New TiffPage(tif, i))
            Next
        End Sub

        Public ReadOnly Property Pages As IList(Of TiffPage)
            Get
                Return mPages.AsReadOnly()
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            tif.Dispose()
        End Sub
    End Class

    Public Class TiffPage
        Private ReadOnly tif As Global.BitMiracle.LibTiff.Classic.Tiff
        Private ReadOnly index As Integer

        Friend Sub New(t As Global.BitMiracle.LibTiff.Classic.Tiff, i As Integer)
            tif = t : index = i
        End Sub

        Public Function GetImage() As Bitmap
            Return TiffIO.ReadPage(tif, index)
        End Function
    End Class
End Namespace

Namespace Vintasoft.Imaging
    Friend Module TiffIO
        Private Function IsTiff(data As Byte()) As Boolean
            Return data.Length > 4 AndAlso ((data(0) = 73 AndAlso data(1) = 73 AndAlso data(2) = 42) OrElse (data(0) = 77 AndAlso data(1) = 77 AndAlso data(3) = 42))
        End Function

        Friend Function OpenMemory(data As Byte(), name As String) As Global.BitMiracle.LibTiff.Classic.Tiff
            Dim t = Global.BitMiracle.LibTiff.Classic.Tiff.ClientOpen(name, "r", New MemoryStream(data), New TiffStream())
            If t Is Nothing Then Throw New IOException("Not a readable TIFF file: " & name)
            Return t
        End Function

        ' Every page or frame of an image file, each as its own Bitmap.
        Friend Function ReadAll(path As String) As List(Of Bitmap)
            Dim data = File.ReadAllBytes(path)
            Dim result As New List(Of Bitmap)
            If IsTiff(data) Then
                Using t = OpenMemory(data, path)
                    For i = 0 To t.NumberOfDirectories() - 1
                        result.Add(ReadPage(t, i))
                    Next
                End Using
            Else
                Using img = Image.FromStream(New MemoryStream(data))
                    Dim dimension As New FrameDimension(img.FrameDimensionsList(0))
                    For i = 0 To img.GetFrameCount(dimension) - 1
                        img.SelectActiveFrame(dimension, i)
                        Dim b As New Bitmap(img)
                        ImageOps.CopyResolution(b, img)
                        result.Add(b)
                    Next
                End Using
            End If
            Return result
        End Function

        Private Function Field(t As Global.BitMiracle.LibTiff.Classic.Tiff, tag As TiffTag) As FieldValue
            Dim v = t.GetFieldDefaulted(tag)
            Return If(v Is Nothing, Nothing, v(0))
        End Function

        ' Bitonal and 8-bit grey pages keep their depth; every other page is read as 32-bit ARGB.
        Friend Function ReadPage(t As Global.BitMiracle.LibTiff.Classic.Tiff, index As Integer) As Bitmap
            t.SetDirectory(CShort(index))
            Dim w = t.GetField(TiffTag.IMAGEWIDTH)(0).ToInt(), h = t.GetField(TiffTag.IMAGELENGTH)(0).ToInt()
            Dim bps = Field(t, TiffTag.BITSPERSAMPLE).ToInt(), spp = Field(t, TiffTag.SAMPLESPERPIXEL).ToInt()
            Dim ph = t.GetField(TiffTag.PHOTOMETRIC)
            Dim photo = If(ph Is Nothing, Photometric.MINISWHITE, CType(ph(0).ToInt(), Photometric))
            Dim bmp As Bitmap
            If spp = 1 AndAlso (bps = 1 OrElse bps = 8) AndAlso (photo = Photometric.MINISBLACK OrElse photo = Photometric.MINISWHITE) AndAlso Not t.IsTiled() Then
                bmp = New Bitmap(w, h, If(bps = 1, PixelFormat.Format1bppIndexed, PixelFormat.Format8bppIndexed))
                If bps = 8 Then SetGreyPalette(bmp)
                Dim bd = bmp.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, bmp.PixelFormat)
                Dim line(t.ScanlineSize() - 1) As Byte, n = Math.Min(line.Length, bd.Stride)
                For y = 0 To h - 1
                    t.ReadScanline(line, y)
                    If photo = Photometric.MINISWHITE Then
                        For i = 0 To line.Length - 1 : line(i) = CByte(255 - line(i)) : Next
                    End If
                    Marshal.Copy(line, 0, bd.Scan0 + y * bd.Stride, n)
                Next
                bmp.UnlockBits(bd)
            Else
                Dim raster(w * h - 1) As Integer
                If Not t.ReadRGBAImageOriented(w, h, raster, Orientation.TOPLEFT) Then Throw New IOException("Cannot read TIFF page " & index)
                For i = 0 To raster.Length - 1
                    Dim p = raster(i)
                    raster(i) = (p And &HFF00FF00) Or ((p And &HFF) << 16) Or ((p >> 16) And &HFF)
                Next
                bmp = New Bitmap(w, h, PixelFormat.Format32bppArgb)
                Dim bd = bmp.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, bmp.PixelFormat)
                For y = 0 To h - 1
                    Marshal.Copy(raster, y * w, bd.Scan0 + y * bd.Stride, w)
                Next
                bmp.UnlockBits(bd)
            End If
            Dim xr = t.GetField(TiffTag.XRESOLUTION), yr = t.GetField(TiffTag.YRESOLUTION)
            If xr IsNot Nothing AndAlso yr IsNot Nothing AndAlso xr(0).ToFloat() > 0 AndAlso yr(0).ToFloat() > 0 Then
                Dim k = If(Field(t, TiffTag.RESOLUTIONUNIT).ToInt() = ResUnit.CENTIMETER, 2.54F, 1.0F)
                bmp.SetResolution(xr(0).ToFloat() * k, yr(0).ToFloat() * k)
            End If
            Return bmp
        End Function

        Friend Sub SetGreyPalette(bmp As Bitmap)
            Dim pal = bmp.Palette
            For i = 0 To 255 : pal.Entries(i) = Color.FromArgb(i, i, i) : Next
            bmp.Palette = pal
        End Sub

        Private Function IsGreyPalette(bmp As Bitmap) As Boolean
            Dim e = bmp.Palette.Entries
            If e.Length <> 256 Then Return False
            For i = 0 To 255
                If e(i).R <> i OrElse e(i).G <> i OrElse e(i).B <> i Then Return False
            Next
            Return True
        End Function

        ' Writes the pages as one TIFF: 1-bit pages stay bitonal, grey 8-bit pages stay grey, others become 24-bit RGB.
        Friend Sub WriteAll(path As String, pages As IList(Of Bitmap), packing As Vintasoft.Imaging.Tiff.TiffCompression)
            Using t = Global.BitMiracle.LibTiff.Classic.Tiff.Open(path, "w")
                If t Is Nothing Then Throw New IOException("Cannot write " & path)
                For p = 0 To pages.Count - 1
                    Dim src = pages(p)
                    Dim w = src.Width, h = src.Height
                    Dim mode = If(src.PixelFormat = PixelFormat.Format1bppIndexed, 1, If(src.PixelFormat = PixelFormat.Format8bppIndexed AndAlso IsGreyPalette(src), 8, 24))
                    Dim bmp = If(mode = 24, ImageOps.ToRgb(src), src)
                    t.SetField(TiffTag.SUBFILETYPE, FileType.PAGE)
                    t.SetField(TiffTag.PAGENUMBER, p, pages.Count)
                    t.SetField(TiffTag.IMAGEWIDTH, w)
                    t.SetField(TiffTag.IMAGELENGTH, h)
                    t.SetField(TiffTag.BITSPERSAMPLE, If(mode = 24, 8, mode))
                    t.SetField(TiffTag.SAMPLESPERPIXEL, If(mode = 24, 3, 1))
                    Dim dark0 = mode <> 1 OrElse src.Palette.Entries(0).GetBrightness() < 0.5F
                    t.SetField(TiffTag.PHOTOMETRIC, If(mode = 24, Photometric.RGB, If(dark0, Photometric.MINISBLACK, Photometric.MINISWHITE)))
                    t.SetField(TiffTag.PLANARCONFIG, PlanarConfig.CONTIG)
                    t.SetField(TiffTag.COMPRESSION, If(packing = Vintasoft.Imaging.Tiff.TiffCompression.LZW, Compression.LZW, Compression.NONE))
                    t.SetField(TiffTag.ROWSPERSTRIP, t.DefaultStripSize(0))
                    t.SetField(TiffTag.XRESOLUTION, If(src.HorizontalResolution > 0, src.HorizontalResolution, 96.0F))
                    t.SetField(TiffTag.YRESOLUTION, If(src.VerticalResolution > 0, src.VerticalResolution, 96.0F))
                    t.SetField(TiffTag.RESOLUTIONUNIT, ResUnit.INCH)
                    Dim bd = bmp.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, bmp.PixelFormat)
                    Dim line((w * mode + 7) \ 8 - 1) As Byte
                    For y = 0 To h - 1
                        Marshal.Copy(bd.Scan0 + y * bd.Stride, line, 0, line.Length)
                        If mode = 24 Then
                            For x = 0 To w - 1
                                Dim b = line(3 * x) : line(3 * x) = line(3 * x + 2) : line(3 * x + 2) = b
                            Next
                        End If
                        t.WriteScanline(line, y)
                    Next
                    bmp.UnlockBits(bd)
                    If bmp IsNot src Then bmp.Dispose()
                    t.WriteDirectory()
                Next
            End Using
        End Sub
    End Module
End Namespace
