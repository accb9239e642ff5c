' Stands in for tm-extractors' org.textmining.text.extraction.WordExtractor (Word .doc text, a Java library reached through IKVM);
' hands on to Debian's catdoc, which reads the document from its standard input.
Imports System.Diagnostics
Imports System.IO
Imports System.Text
Imports System.Threading.Tasks
Imports java.io

Namespace Global.org.textmining.text.extraction

    Public Class WordExtractor

        Public Function extractText(stream As FileInputStream) As String
            Dim data As New MemoryStream()
            Dim buffer(65535) As Byte
            Dim n = stream.read(buffer, 0, buffer.Length)
            Do While n > 0
                data.Write(buffer, 0, n)
                n = stream.read(buffer, 0, buffer.Length)
            Loop

            ' -w: no line wrapping; -d utf-8: output in UTF-8.
            Dim info As New ProcessStartInfo("catdoc", "-w -d utf-8") With {
                .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True,
                .RedirectStandardError = True, .StandardOutputEncoding = Encoding.UTF8}
            Using p = Process.Start(info)
                Dim writer = Task.Run(Sub()
                                          Try
                                              p.StandardInput.BaseStream.Write(data.GetBuffer(), 0, CInt(data.Length))
                                              p.StandardInput.Close()
                                          Catch ex As IOException
                                          End Try
                                      End Sub)
                Dim errors = p.StandardError.ReadToEndAsync()
                Dim text = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                writer.Wait()
                If p.ExitCode <> 0 Then Throw New IOException("catdoc failed: " & errors.Result.Trim())
                Return text
            End Using
        End Function

    End Class

End Namespace
