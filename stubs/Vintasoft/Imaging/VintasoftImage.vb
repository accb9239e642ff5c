' Stands in for VintaSoft Imaging's VintasoftImage and its processing commands; the pixel work is done with System.Drawing.
Imports System.Runtime.InteropServices

Namespace Vintasoft.Imaging.ImageProcessing
    Public Enum FlipType
        Horizontal
        Vertical
    End Enum
End Namespace

Namespace Vintasoft.Imaging
    Public Class VintasoftImage
        Implements IDisposable
        Friend Bitmap As Bitmap
        Friend Owner As ImageCollection
        Private thumb As Bitmap, thumbFor As Size

        Friend Sub New(bmp As Bitmap)
            Bitmap = bmp
        End Sub

        Private Sub Replace(bmp As Bitmap)
            If bmp IsNot Bitmap Then Bitmap.Dispose()
            Bitmap = bmp
            Changed()
        End Sub

        Private Sub Changed()
            If thumb IsNot Nothing Then thumb.Dispose() : thumb = Nothing
            If Owner IsNot Nothing Then Owner.OnImageChanged(Me)
        End Sub

        ' Clockwise; quarter turns keep the pixel format, other angles give a 24-bit page on white.
        Public Sub Rotate(angle As Single)
            Dim a = ((angle Mod 360.0F) + 360.0F) Mod 360.0F
            If a = 0 Then Return
            If a = 90 OrElse a = 180 OrElse a = 270 Then
                Bitmap.RotateFlip(If(a = 90, RotateFlipType.Rotate90FlipNone, If(a = 180, RotateFlipType.Rotate180FlipNone, RotateFlipType.Rotate270FlipNone)))
                Changed()
                Return
            End If
            Dim r = a * Math.PI / 180, w = Bitmap.Width, h = Bitmap.Height
            Dim nw = CInt(Math.Ceiling(Math.Abs(w * Math.Cos(r)) + Math.Abs(h * Math.Sin(r))))
            Dim nh = CInt(Math.Ceiling(Math.Abs(w * Math.Sin(r)) + Math.Abs(h * Math.Cos(r))))
            Dim res As New Bitmap(nw, nh, PixelFormat.Format24bppRgb)
            ImageOps.CopyResolution(res, Bitmap)
            Using g = Graphics.FromImage(res)
                g.Clear(Color.White)
                g.TranslateTransform(nw / 2.0F, nh / 2.0F)
                g.RotateTransform(a)
                g.DrawImage(Bitmap, -w / 2.0F, -h / 2.0F, w, h)
            End Using
            Replace(res)
        End Sub

        ' A copy is flipped: libgdiplus ignores an in-place flip of a 32-bit page that has been drawn.
        Public Sub Flip(type As ImageProcessing.FlipType)
            Dim res = Bitmap.Clone(New Rectangle(0, 0, Bitmap.Width, Bitmap.Height), Bitmap.PixelFormat)
            res.RotateFlip(If(type = ImageProcessing.FlipType.Vertical, RotateFlipType.RotateNoneFlipY, RotateFlipType.RotateNoneFlipX))
            ImageOps.CopyResolution(res, Bitmap)
            Replace(res)
        End Sub

        ' The rectangle is in image pixels and is clipped to the image.
        Public Sub Crop(rect As RectangleF)
            Dim r = Rectangle.Intersect(Rectangle.Round(rect), New Rectangle(0, 0, Bitmap.Width, Bitmap.Height))
            If r.Width <= 0 OrElse r.Height <= 0 Then Throw New ArgumentException("The crop rectangle lies outside the image.")
            Dim res = Bitmap.Clone(r, Bitmap.PixelFormat)
            ImageOps.CopyResolution(res, Bitmap)
            Replace(res)
        End Sub

        Public Sub ConvertToRGB()
            If Bitmap.PixelFormat <> PixelFormat.Format24bppRgb Then Replace(ImageOps.ToRgb(Bitmap))
        End Sub

        Public Sub ConvertToGray()
            Replace(ImageOps.Reduce(Bitmap, 8))
        End Sub

        Public Sub ConvertToBitonal()
            If Bitmap.PixelFormat <> PixelFormat.Format1bppIndexed Then Replace(ImageOps.Reduce(Bitmap, 1))
        End Sub

        Friend Function GetThumbnail(size As Size) As Bitmap
            If thumb Is Nothing OrElse thumbFor <> size Then
                If thumb IsNot Nothing Then thumb.Dispose()
                thumbFor = size
                Dim k = Math.Min(size.Width / Bitmap.Width, size.Height / Bitmap.Height)
                thumb = New Bitmap(Math.Max(1, CInt(Bitmap.Width * k)), Math.Max(1, CInt(Bitmap.Height * k)))
                Using g = Graphics.FromImage(thumb)
                    g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
                    g.DrawImage(Bitmap, 0, 0, thumb.Width, thumb.Height)
                End Using
            End If
            Return thumb
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If thumb IsNot Nothing Then thumb.Dispose() : thumb = Nothing
            If Bitmap IsNot Nothing Then Bitmap.Dispose()
        End Sub
    End Class

    Friend Module ImageOps
        ' libgdiplus leaves a resolution of 0 where a file gives none; such images keep the default.
        Friend Sub CopyResolution(dst As Bitmap, src As Image)
            If src.HorizontalResolution > 0 AndAlso src.VerticalResolution > 0 Then dst.SetResolution(src.HorizontalResolution, src.VerticalResolution)
        End Sub

        Friend Function ToRgb(src As Bitmap) As Bitmap
            Dim res As New Bitmap(src.Width, src.Height, PixelFormat.Format24bppRgb)
            ImageOps.CopyResolution(res, src)
            Using g = Graphics.FromImage(res)
                g.Clear(Color.White)
                g.DrawImage(src, 0, 0, src.Width, src.Height)
            End Using
            Return res
        End Function

        ' Luminance of every pixel, as an 8-bit grey page (bits = 8) or a page thresholded at mid-grey (bits = 1).
        Friend Function Reduce(src As Bitmap, bits As Integer) As Bitmap
            Dim w = src.Width, h = src.Height
            Dim rgb = ToRgb(src)
            Dim sd = rgb.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
            Dim res As New Bitmap(w, h, If(bits = 8, PixelFormat.Format8bppIndexed, PixelFormat.Format1bppIndexed))
            ImageOps.CopyResolution(res, src)
            If bits = 8 Then TiffIO.SetGreyPalette(res)
            Dim dd = res.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, res.PixelFormat)
            Dim inRow(sd.Stride - 1) As Byte, outRow(dd.Stride - 1) As Byte
            For y = 0 To h - 1
                Marshal.Copy(sd.Scan0 + y * sd.Stride, inRow, 0, inRow.Length)
                Array.Clear(outRow, 0, outRow.Length)
                For x = 0 To w - 1
                    Dim lum = (114 * inRow(3 * x) + 587 * inRow(3 * x + 1) + 299 * inRow(3 * x + 2)) \ 1000
                    If bits = 8 Then
                        outRow(x) = CByte(lum)
                    ElseIf lum >= 128 Then
                        outRow(x >> 3) = outRow(x >> 3) Or CByte(&H80 >> (x And 7))
                    End If
                Next
                Marshal.Copy(outRow, 0, dd.Scan0 + y * dd.Stride, outRow.Length)
            Next
            rgb.UnlockBits(sd)
            res.UnlockBits(dd)
            rgb.Dispose()
            Return res
        End Function
    End Module
End Namespace
