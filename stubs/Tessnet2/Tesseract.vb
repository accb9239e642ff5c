' Stands in for tessnet2's Tesseract (the .NET wrapper of the Tesseract OCR engine); hands on to Debian's tesseract program
' (tesseract-ocr, tesseract-ocr-eng): the image is saved to a temporary PNG and its recognised text split into words.
Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text

Namespace Global.tessnet2

    Public Class Tesseract
        Implements IDisposable

        Private language As String = "eng"
        Private numericMode As Boolean

        Public Sub Init(lang As String, numericMode As Boolean)
            language = lang.ToLowerInvariant()
            Me.numericMode = numericMode
        End Sub

        ' An empty rectangle means the whole image.
        Public Function DoOCR(image As Image, rect As Rectangle) As List(Of Word)
            Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".png")
            Try
                If rect.IsEmpty Then
                    image.Save(file, ImageFormat.Png)
                Else
                    Using part As New Bitmap(rect.Width, rect.Height)
                        Using g = Graphics.FromImage(part)
                            g.DrawImage(image, New Rectangle(0, 0, rect.Width, rect.Height), rect, GraphicsUnit.Pixel)
                        End Using
                        part.Save(file, ImageFormat.Png)
                    End Using
                End If

                Dim args = """" & file & """ stdout -l " & language
                If numericMode Then args &= " -c tessedit_char_whitelist=0123456789.,-+"
                Dim info As New ProcessStartInfo("tesseract", args) With {
                    .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True,
                    .StandardOutputEncoding = Encoding.UTF8}
                Dim text As String
                Using p = Process.Start(info)
                    Dim errors = p.StandardError.ReadToEndAsync()
                    text = p.StandardOutput.ReadToEnd()
                    p.WaitForExit()
                    If p.ExitCode <> 0 Then Throw New IOException("tesseract failed: " & errors.Result.Trim())
                End Using

                Dim words As New List(Of Word)
                For Each w In text.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf, ControlChars.FormFeed}, StringSplitOptions.RemoveEmptyEntries)
                    words.Add(New Word With {.Text = w})
                Next
                Return words
            Finally
                If IO.File.Exists(file) Then IO.File.Delete(file)
            End Try
        End Function

        ' The engine runs as a program per call, so there is nothing held to release.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
