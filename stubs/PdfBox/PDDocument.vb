' Stands in for PDFBox's org.pdfbox.pdmodel.PDDocument (the Java PDF library reached through IKVM); hands on to the NuGet package PdfPig.
Imports System.IO
Imports UglyToad.PdfPig

Namespace Global.org.pdfbox.pdmodel

    Public Class PDDocument

        Friend ReadOnly Document As PdfDocument

        Private Sub New(document As PdfDocument)
            Me.Document = document
        End Sub

        ' The bytes are read up front, so the file is not held open after loading.
        Public Shared Function load(fileName As String) As PDDocument
            Return New PDDocument(PdfDocument.Open(File.ReadAllBytes(fileName)))
        End Function

        Public Sub close()
            Document.Dispose()
        End Sub

    End Class

End Namespace
