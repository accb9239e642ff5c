Imports System
Imports System.IO
Imports Vintasoft.Imaging
Imports Vintasoft.Imaging.Tiff
Imports Vintasoft.Imaging.Tiff.Tags
Imports tessnet2
Imports org.pdfbox.pdmodel
Imports org.pdfbox.util
Imports org.textmining.text.extraction

Imports System.Linq
Imports System.Text
Imports System.Xml
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib.Zip

''' <summary>
''' Each instance holds the DOCX path in shared fields, so one instance should not extract two DOCX
''' files at the same time.
''' </summary>
Public Class busTextExtraction

    ''' <summary>
    ''' Bound to the "t" prefix so that DocumentXmlXPath can match elements in [Content_Types].xml.
    ''' </summary>
    Const ContentTypeNamespace As String = "http://schemas.openxmlformats.org/package/2006/content-types"
    ''' <summary>
    ''' Bound to the "w" prefix for BodyXPath; ReadNode matches on LocalName only, so this namespace
    ''' matters just for finding the body.
    ''' </summary>
    Const WordprocessingMlNamespace As String = "http://schemas.openxmlformats.org/wordprocessingml/2006/main"

    ' XPath of document.xml file in Content Types
    Const DocumentXmlXPath As String = "/t:Types/" _
        & "t:Override[@ContentType=" _
        & """application/vnd.openxmlformats-officedocument.wordprocessingml.document.main+xml""]"


    ' XPath of document's body in document.xml file
    Const BodyXPath As String = "/w:document/w:body"

    ''' <summary>
    ''' Archive path set by SetDocxFileLocation; ExtractDOCXText throws if it is still empty from
    ''' the constructor.
    ''' </summary>
    Dim docxFile As String
    ''' <summary>
    ''' Entry name of the main document part inside the archive, written by FindDocumentXmlLocation
    ''' and then used by ReadDocumentXml to find the entry to parse.
    ''' </summary>
    Dim docxFileLocation As String

    ''' <summary>
    ''' Chooses an extractor from the file extension. Any extension not listed, such as ".jpeg" or
    ''' ".gif", skips every case and returns String.Empty rather than throwing.
    ''' </summary>
    Public Function GetText(ByVal fileName As String) As String
        Dim result As String = String.Empty
        Dim ext As String

        ' Trimming before and after lowercasing means " C:\Scan\Page.TIF " gives ".tif" and goes
        ' to GetText_TIF.
        ext = IO.Path.GetExtension(fileName.Trim).ToLower.Trim

        'NOTE : Not all extensions are supported for text extraction.  Exceptions are documents with special characters
        Select Case ext
            Case ".docx"
                ' The DOCX path is two calls on instance state: the path must be stored before
                ' ExtractDOCXText runs, or it throws "Input file not specified."
                Me.SetDocxFileLocation(fileName.Trim)
                result = Me.ExtractDOCXText()
            Case ".doc"
                result = GetText_DOC(fileName.Trim)
            Case ".rtf"
                result = GetText_RTF(fileName.Trim)
            Case ".pdf"
                result = GetText_PDF(fileName.Trim)
            Case ".tif", ".tiff"
                result = GetText_TIF(fileName.Trim)
            Case ".bmp"
                result = GetText_BMP(fileName.Trim)
            Case ".jpg"
                result = GetText_JPG(fileName.Trim)
            Case ".png"
                result = GetText_PNG(fileName.Trim)
        End Select

        Return result

    End Function

    ' This method is used to extract text from Word files
    Private Function GetText_DOC(ByVal fileName As String) As String
        ' Both checks run before any stream is opened, so a missing file raises ArgumentException
        ' and never reaches the wrapping Catch below.
        If String.IsNullOrEmpty(fileName) Then Throw New ArgumentException(Nothing, "fileName")
        If Not File.Exists(fileName) Then Throw New ArgumentException("File '" & fileName & "' is not found")

        Dim resultText As String = ""

        ' The Word reader is a Java API reached through IKVM, so it takes a java.io stream rather
        ' than a .NET Stream.
        Dim fileStream As New java.io.FileInputStream(fileName)

        Try
            resultText = (New WordExtractor).extractText(fileStream)

        Catch ex As Exception
            ' Any failure is rethrown as a plain Exception that keeps only the inner message,
            ' prefixed with the file name.
            Throw New Exception("Error during text extraction from Doc-file: " & fileName & Environment.NewLine & ex.Message)

        Finally
            ' Runs on success and on failure, so the Java file handle is released even when
            ' extraction throws.
            fileStream.close()

        End Try
        Return resultText

    End Function


    ' This method is used to extract text from Rtf-files
    Private Function GetText_RTF(ByVal fileName As String) As String
        If String.IsNullOrEmpty(fileName) Then Throw New ArgumentException(Nothing, "fileName")
        If Not File.Exists(fileName) Then Throw New ArgumentException("File '" & fileName & "' is not found")

        ' The RichTextBox is used only as an RTF parser: its Rtf setter reads the markup and its
        ' Text property gives the plain text.
        Dim rtf As New System.Windows.Forms.RichTextBox()

        Try
            ' The file is decoded with the code page passed to GetEncoding rather than by BOM
            ' detection. That affects any non-ASCII bytes outside RTF escape sequences.
            Using r As TextReader = New StreamReader(fileName, Encoding.GetEncoding(1251))
                rtf.Rtf = r.ReadToEnd()
                ' Returning inside the Using block still disposes the reader before the method
                ' exits.
                Return rtf.Text

            End Using

        Catch ex As Exception
            Throw New Exception("Error during text extraction from Rtf-file: " & fileName & Environment.NewLine & ex.Message)

        End Try
    End Function

    ' This method is used to extract text from PDF files
    Private Function GetText_PDF(ByVal fileName As String) As String
        If String.IsNullOrEmpty(fileName) Then Throw New ArgumentException(Nothing, "fileName")
        If Not File.Exists(fileName) Then Throw New ArgumentException("File '" & fileName & "' is not found")

        Dim resultText As String = ""
        Dim pdfDocument As PDDocument = Nothing

        Try
            pdfDocument = PDDocument.load(fileName)
            ' PDFTextStripper walks the loaded PDDocument and returns its text as one string.
            resultText = New PDFTextStripper().getText(pdfDocument)

        Catch ex As Exception
            Throw New Exception("Error during text extraction from  Pdf-file: " & fileName & Environment.NewLine & ex.Message)

        Finally
            If pdfDocument IsNot Nothing Then pdfDocument.close()

        End Try

        Return resultText

    End Function


    ' This method is used to extract text from Tif-files
    Private Function GetText_TIF(ByVal fileName As String) As String
        If String.IsNullOrEmpty(fileName) Then Throw New ArgumentException(Nothing, "fileName")
        If Not File.Exists(fileName) Then Throw New ArgumentException("File '" & fileName & "' is not found")

        Dim resultText As String = ""

        Try
            ' The OCR words come back as a flat list in page order; each image format's method
            ' joins them the same way.
            Dim lst As List(Of String) = OCRTIFFImage(fileName)

            For Each s In lst
                ' A space is added after every word, so ["Invoice", "42"] gives "Invoice 42 " with
                ' a trailing space. An empty list gives "".
                resultText = resultText & s & " "
            Next

        Catch ex As Exception
            Throw New Exception("Error during text extraction from  Tif-file: " & fileName & Environment.NewLine & ex.Message)

        End Try

        Return resultText

    End Function

    ' This method is used to extract text from Jpg-files
    Private Function GetText_JPG(ByVal fileName As String) As String
        If String.IsNullOrEmpty(fileName) Then Throw New ArgumentException(Nothing, "fileName")
        If Not File.Exists(fileName) Then Throw New ArgumentException("File '" & fileName & "' is not found")

        Dim resultText As String = ""

        Try
            ' BMP, JPG and PNG all share OCROther, which loads the image through
            ' System.Drawing.Bitmap.
            Dim lst As List(Of String) = OCROther(fileName)

            For Each s In lst
                resultText = resultText & s & " "
            Next

        Catch ex As Exception
            Throw New Exception("Error during text extraction from  Tif-file: " & fileName & Environment.NewLine & ex.Message)

        End Try

        Return resultText

    End Function

    ' This method is used to extract text from BMP-files
    Private Function GetText_BMP(ByVal fileName As String) As String
        If String.IsNullOrEmpty(fileName) Then Throw New ArgumentException(Nothing, "fileName")
        If Not File.Exists(fileName) Then Throw New ArgumentException("File '" & fileName & "' is not found")

        Dim resultText As String = ""

        Try
            ' Same single-bitmap OCR path as JPG.
            Dim lst As List(Of String) = OCROther(fileName)

            For Each s In lst
                resultText = resultText & s & " "
            Next

        Catch ex As Exception
            Throw New Exception("Error during text extraction from  Tif-file: " & fileName & Environment.NewLine & ex.Message)

        End Try

        Return resultText

    End Function

    ' This method is used to extract text from PNG-files
    Private Function GetText_PNG(ByVal fileName As String) As String
        If String.IsNullOrEmpty(fileName) Then Throw New ArgumentException(Nothing, "fileName")
        If Not File.Exists(fileName) Then Throw New ArgumentException("File '" & fileName & "' is not found")

        Dim resultText As String = ""

        Try
            ' Same single-bitmap OCR path as JPG and BMP.
            Dim lst As List(Of String) = OCROther(fileName)

            For Each s In lst
                resultText = resultText & s & " "
            Next

        Catch ex As Exception
            Throw New Exception("Error during text extraction from  Tif-file: " & fileName & Environment.NewLine & ex.Message)

        End Try

        Return resultText

    End Function


    ' This method is used to OCR TIFF-files with Tesseract OCR library
    ' You must have a tiff image with one page and this page must contain only text!
    Private Function OCRTIFFImage(ByVal PathToImage As String) As List(Of String)
        ' Create tesseract-component
        Using tiffFile As New TiffFile(PathToImage)

            ' One Tesseract engine is reused for every page; Init is called again on each pass of the
            ' loop.
            Using ocr As New Tesseract()
                Dim results As New List(Of String)()

                ' Every page of the TIFF is read, not just the first. Words from page 0 come before words
                ' from page 1 in the returned list.
                For pageIndex As Integer = 0 To tiffFile.Pages.Count - 1
                    ' The engine is set up for "ENG" each time before DoOCR.
                    ocr.Init("ENG", False)
                    Dim list As List(Of Word) = ocr.DoOCR(tiffFile.Pages(pageIndex).GetImage, System.Drawing.Rectangle.Empty)
                    ' Get OCR results
                    For Each ocrWord As Word In list
                        ' Only the text of each recognised Word is kept; the rest of the Word object is
                        ' discarded.
                        results.Add(ocrWord.Text)
                    Next

                Next


                Return results
            End Using
        End Using

    End Function

    ' This method is used to OCR other images (like Bmp, Jpg, Gif, Png...) with Tesseract OCR library
    ' You must have a Bitmap image with one page and this page must contain only text!
    Private Function OCROther(ByVal PathToImage As String) As List(Of String)
        ' Create tesseract-component
        Using img As New System.Drawing.Bitmap(PathToImage)
            ' A new engine is created and set up for "ENG" on every call.
            Using ocr As New Tesseract()
                ocr.Init("ENG", False)

                ' The whole bitmap is passed in one call, so multi-frame images give the words of the
                ' frame Bitmap exposes by default.
                Dim list As List(Of Word) = ocr.DoOCR(img, System.Drawing.Rectangle.Empty)

                ' Get OCR results
                Dim results As New List(Of String)()
                For Each ocrWord As Word In list
                    results.Add(ocrWord.Text)
                Next

                Return results
            End Using
        End Using

    End Function

    Sub New()
        ' Empty strings mark "no DOCX selected"; ExtractDOCXText and ExtractDOCXText's own lookup
        ' both test for this with String.IsNullOrEmpty.
        docxFile = ""
        docxFileLocation = ""
    End Sub

    Public Sub SetDocxFileLocation(fileName As String)
        ' Sets only the archive path. The part location is worked out again on every
        ' ExtractDOCXText call.
        docxFile = fileName
    End Sub

    ''' <summary>
    ''' Extracts text from specified DOCX file
    ''' </summary>
    ''' <returns>Extracted text from docx document</returns>
    ''' <remarks></remarks>
    Public Function ExtractDOCXText() As String

        ' Precondition: SetDocxFileLocation must have been called with a non-empty path.
        If String.IsNullOrEmpty(docxFile) Then
            Throw New Exception("Input file not specified.")
        End If
        ' The stored location is overwritten on each call, so ReadDocumentXml always uses the part
        ' found for the current docxFile.
        docxFileLocation = FindDocumentXmlLocation()
        ' Nothing comes back when [Content_Types].xml is absent or has no main-document Override;
        ' both cases end as this "not a valid Docx file" error.
        If String.IsNullOrEmpty(docxFileLocation) Then
            Throw New Exception("It is not a valid Docx file.")
        End If
        Return ReadDocumentXml()

    End Function

    ''' <summary>
    ''' Finds out the location of document.xml file in zip archive
    ''' </summary>
    ''' <returns>Location of document file. Null or empty string if file is not found.</returns>
    ''' <remarks>It has to be equal to: word/document.xml, as defined by standards</remarks>
    Private Function FindDocumentXmlLocation() As String
        ' The archive is opened by path; entries are compared by name, so no ZIP folder structure
        ' is assumed.
        Dim zip As ICSharpCode.SharpZipLib.Zip.ZipFile = New ICSharpCode.SharpZipLib.Zip.ZipFile(docxFile)
        Try
            ' Iterates through each item in the archive
            For Each zipItem As ZipEntry In zip
                ' If its Content Types, load the XmlDocument
                ' Content Types always locates at root of the archive
                If String.Compare(zipItem.Name, "[Content_Types].xml", True) = 0 Then

                    Dim zipStream As Stream = zip.GetInputStream(zipItem)

                    ' Load XmlDocument
                    Dim xdocument As XmlDocument = New XmlDocument()
                    ' With no resolver, loading never fetches DTDs or external entities referenced by
                    ' the XML.
                    xdocument.XmlResolver = Nothing
                    ' Whitespace is kept as written. It matters more in ReadDocumentXml, where text
                    ' runs are read.
                    xdocument.PreserveWhitespace = True
                    xdocument.Load(zipStream)
                    zipStream.Close()

                    ' Namespace manager is necessary to do XPath queries on the document
                    Dim xnm As XmlNamespaceManager = New XmlNamespaceManager(xdocument.NameTable)
                    ' Add the namespace used in [Content_Types].xml to the XmlNamespaceManager
                    xnm.AddNamespace("t", ContentTypeNamespace)

                    ' Search for document.xml node
                    Dim documentNode As XmlNode = xdocument.DocumentElement.SelectSingleNode(DocumentXmlXPath, xnm)
                    ' Node is null if it is not found
                    If documentNode Is Nothing Then
                        ' A content-types file without the main-document Override ends the search, and
                        ' the method returns Nothing.
                        Exit For
                    End If

                    Dim docLocation As String = DirectCast(documentNode, XmlElement).GetAttribute("PartName")

                    ' PartName is absolute inside the package, such as "/word/document.xml"; ZIP entry
                    ' names have no leading slash, so trimming gives "word/document.xml" for the match
                    ' in ReadDocumentXml.
                    Return docLocation.TrimStart("/"c)
                End If
            Next
        Finally
            zip.Close()
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Loads docucument.xml file from zip archive and reads the text
    ''' </summary>
    ''' <returns>Extracted text from docx file.</returns>
    ''' <remarks></remarks>
    Private Function ReadDocumentXml() As String
        ' Stays empty, so String.Empty is returned, if no entry matches docxFileLocation.
        Dim strOut As New StringBuilder()

        Dim zip As ICSharpCode.SharpZipLib.Zip.ZipFile = New ICSharpCode.SharpZipLib.Zip.ZipFile(docxFile)

        Try
            ' Iterates through each item in the archive
            For Each zipItem As ZipEntry In zip
                ' The case-insensitive match against the name from FindDocumentXmlLocation picks the
                ' main document part.
                If String.Compare(zipItem.Name, docxFileLocation, True) = 0 Then

                    Dim zipStream As Stream = zip.GetInputStream(zipItem)

                    ' Load XmlDocument
                    Dim xdocument As XmlDocument = New XmlDocument
                    xdocument.XmlResolver = Nothing
                    ' Whitespace inside w:t elements must survive loading; ReadNode then decides which
                    ' trailing spaces to keep.
                    xdocument.PreserveWhitespace = True
                    xdocument.Load(zipStream)
                    zipStream.Close()

                    ' Namespace manager is necessary to do XPath querries on the document
                    Dim xnm As XmlNamespaceManager = New XmlNamespaceManager(xdocument.NameTable)
                    ' Add the namespace used in document.xml to the XmlNamespaceManager
                    xnm.AddNamespace("w", WordprocessingMlNamespace)

                    ' Get the document's body
                    Dim documentNode As XmlNode = xdocument.DocumentElement.SelectSingleNode(BodyXPath, xnm)

                    ' A document.xml with no w:body yields String.Empty, not an error.
                    If documentNode Is Nothing Then
                        Return String.Empty
                    End If

                    ' Read each node in body and find matching text
                    strOut.Append(ReadNode(documentNode))
                    ' Only the first matching entry is read.
                    Exit For

                End If
            Next
        Finally
            zip.Close()
        End Try

        Return strOut.ToString()


    End Function
    ''' <summary>
    ''' Reads accepted runs in this node
    ''' </summary>
    ''' <param name="node">A node in a document. Must be element node.</param>
    ''' <returns>Extracted text content from the node.</returns>
    Private Function ReadNode(ByVal node As XmlNode) As String
        ' Text nodes, comments and Nothing give "", which ends recursion at the leaves.
        If node Is Nothing OrElse node.NodeType <> XmlNodeType.Element Then
            Return String.Empty
        End If

        Dim result As New StringBuilder()

        ' Read each node in body and find matching text
        For Each n As XmlNode In node.ChildNodes
            If n.NodeType = XmlNodeType.Element Then
                ' Matching is on LocalName, so any namespace prefix on the element is ignored.
                Select Case n.LocalName

                    ' Text
                    Case "t"
                        ' Trailing whitespace is always trimmed first. For <w:t
                        ' xml:space="preserve">Hello </w:t>, "Hello" is appended and the attribute
                        ' check below adds one space, giving "Hello ".
                        result.Append(n.InnerText.TrimEnd())
                        Dim attribute As String = DirectCast(n, XmlElement).GetAttribute("xml:space")
                        ' Without the preserve attribute, runs are joined directly, so "Hel"
                        ' followed by "lo" gives "Hello".
                        If Not String.IsNullOrEmpty(attribute) AndAlso attribute = "preserve" Then
                            result.Append(" "c)
                        End If

                    ' Carriage return or break
                    Case "cr", "br"
                        result.Append(Environment.NewLine)

                    Case "tab"
                        result.Append(vbTab)

                    ' Each paragraph's content is followed by two line breaks, so paragraphs come
                    ' out separated by a blank line.
                    Case "p"
                        result.Append(ReadNode(n))
                        result.Append(Environment.NewLine)
                        result.Append(Environment.NewLine)

                    Case Else
                        ' Runs, tables, rows, cells and other containers are walked recursively.
                        ' Their text is reached through the "t", "br" and "p" cases at lower
                        ' levels.
                        result.Append(ReadNode(n))
                        Exit Select
                End Select
            End If
        Next

        Return result.ToString()
    End Function

End Class
