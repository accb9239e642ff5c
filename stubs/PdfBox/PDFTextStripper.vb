' Stands in for PDFBox's org.pdfbox.util.PDFTextStripper; hands on to PdfPig's ContentOrderTextExtractor, page by page.
Imports System.Text
Imports org.pdfbox.pdmodel
Imports UglyToad.PdfPig.DocumentLayoutAnalysis.TextExtractor

Namespace Global.org.pdfbox.util

    Public Class PDFTextStripper

        Public Function getText(document As PDDocument) As String
            Dim text As New StringBuilder()
            For Each page In document.Document.GetPages()
                text.AppendLine(ContentOrderTextExtractor.GetText(page))
            Next
            Return text.ToString()
        End Function

    End Class

End Namespace
