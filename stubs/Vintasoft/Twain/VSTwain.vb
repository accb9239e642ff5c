' Stands in for VintaSoft Twain, a scanner device: a plain stand-in with one source that "scans" the image files
' (*.tif, *.tiff, *.png, *.jpg, *.bmp) of the folder named by GARROLIA_SCANNER_FOLDER, in file-name order.
' Scanner options are held but not applied.
Namespace Vintasoft.Twain
    Public Class TwainGlobalSettings
        ' Licence registration: nothing to register here.
        Public Sub Register(user As String, email As String, code As String)
        End Sub
    End Class

    Public Class TwainException
        Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class VSTwain
        Private Const ProductName As String = "Folder scanner (GARROLIA_SCANNER_FOLDER)"
        Private ReadOnly acquired As New List(Of Bitmap)
        Private mSourceIndex As Integer

        Public Event ImageAcquired As EventHandler
        Public Event ScanCompleted As EventHandler

        Public Property Parent As Control
        Public Property ShowUI As Boolean
        Public Property ShowIndicators As Boolean
        Public Property ModalUI As Boolean
        Public Property MaxImages As Integer = -1
        Public ReadOnly Property ErrorCode As Integer
        Public ReadOnly Property ErrorString As String = ""

        Public Sub StartDevice()
        End Sub

        Public ReadOnly Property SourcesCount As Integer
            Get
                Return 1
            End Get
        End Property

        Public Property SourceIndex As Integer
            Get
                Return mSourceIndex
            End Get
            Set(value As Integer)
                If value <> 0 Then Throw New TwainException("There is no source " & value & ".")
                mSourceIndex = value
            End Set
        End Property

        Public Function GetSourceProductName(index As Integer) As String
            If index <> 0 Then Throw New TwainException("There is no source " & index & ".")
            Return ProductName
        End Function

        ' The only source is chosen.
        Public Function SelectSource() As Boolean
            mSourceIndex = 0
            Return True
        End Function

        Public ReadOnly Property NumImages As Integer
            Get
                Return acquired.Count
            End Get
        End Property

        Public Function GetImage(index As Integer) As Image
            Return acquired(index)
        End Function

        ' Feeds the folder's images, up to MaxImages (all when not positive), raising ImageAcquired for each and then
        ' ScanCompleted; a missing folder or an empty one sets ErrorCode and ErrorString.
        Public Sub Acquire()
            For Each b In acquired : b.Dispose() : Next
            acquired.Clear()
            _ErrorCode = 0 : _ErrorString = ""
            Dim folder = Environment.GetEnvironmentVariable("GARROLIA_SCANNER_FOLDER")
            Dim files As New List(Of String)
            If String.IsNullOrEmpty(folder) OrElse Not Directory.Exists(folder) Then
                _ErrorCode = 1 : _ErrorString = "The scanner is not ready: GARROLIA_SCANNER_FOLDER does not name a folder."
            Else
                For Each f In Directory.GetFiles(folder)
                    If Array.IndexOf({".tif", ".tiff", ".png", ".jpg", ".bmp"}, Path.GetExtension(f).ToLowerInvariant()) >= 0 Then files.Add(f)
                Next
                files.Sort(StringComparer.OrdinalIgnoreCase)
                If files.Count = 0 Then _ErrorCode = 2 : _ErrorString = "No paper: the scanner folder holds no images."
            End If
            For Each f In files
                If MaxImages > 0 AndAlso acquired.Count >= MaxImages Then Exit For
                Using img = Image.FromStream(New MemoryStream(File.ReadAllBytes(f)))
                    Dim b As New Bitmap(img)
                    Vintasoft.Imaging.ImageOps.CopyResolution(b, img)
                    acquired.Add(b)
                End Using
                RaiseEvent ImageAcquired(Me, EventArgs.Empty)
            Next
            RaiseEvent ScanCompleted(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
