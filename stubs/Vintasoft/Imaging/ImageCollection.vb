' Stands in for VintaSoft Imaging's ImageCollection, its TIFF encoder and its global settings.
Namespace Vintasoft.Imaging
    Public Class ImagingGlobalSettings
        ' Licence registration: nothing to register here.
        Public Sub Register(user As String, email As String, code As String)
        End Sub
    End Class

    Public Class ImageSavedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Progress As Integer
        Friend Sub New(progress As Integer)
            Me.Progress = progress
        End Sub
    End Class

    Friend Enum CollectionChange
        Inserted
        Removed
        Cleared
        ImageChanged
    End Enum

    Public Class ImageCollection
        Implements IDisposable
        Private ReadOnly items As New List(Of VintasoftImage)
        Public Event ImageSaved As EventHandler(Of ImageSavedEventArgs)
        Friend Event Changed(change As CollectionChange, index As Integer)
        Friend Changing As Boolean

        Private Sub Notify(change As CollectionChange, index As Integer)
            Changing = True
            Try
                RaiseEvent Changed(change, index)
            Finally
                Changing = False
            End Try
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As VintasoftImage
            Get
                Return items(index)
            End Get
        End Property

        ' Adds every page or frame of the file.
        Public Sub Add(fileName As String)
            For Each b In TiffIO.ReadAll(fileName)
                Insert(items.Count, b)
            Next
        End Sub

        Public Sub Add(bmp As Bitmap)
            Insert(items.Count, bmp)
        End Sub

        Public Sub Insert(index As Integer, bmp As Bitmap)
            Dim img As New VintasoftImage(bmp) With {.Owner = Me}
            items.Insert(index, img)
            Notify(CollectionChange.Inserted, index)
        End Sub

        Public Sub RemoveAt(index As Integer)
            Dim img = items(index)
            items.RemoveAt(index)
            Notify(CollectionChange.Removed, index)
            img.Dispose()
        End Sub

        Public Sub Clear()
            Dim old = items.ToArray()
            items.Clear()
            Notify(CollectionChange.Cleared, -1)
            For Each img In old : img.Dispose() : Next
        End Sub

        Friend Sub OnImageChanged(img As VintasoftImage)
            Notify(CollectionChange.ImageChanged, items.IndexOf(img))
        End Sub

        Public Sub Save(fileName As String)
            Save(fileName, New Encoders.TiffEncoder With {.CreateNewFile = True})
        End Sub

        ' Writes all images as one multi-page TIFF, then reports each page saved (the last at 100%).
        Public Sub Save(fileName As String, encoder As Encoders.EncoderBase)
            ' Only a TiffEncoder gets past this cast; any other EncoderBase throws
            ' InvalidCastException here, unlike the library, whose other encoders save to other
            ' formats.
            Dim tiffEnc = DirectCast(encoder, Encoders.TiffEncoder)
            Dim pages As New List(Of Bitmap)
            Dim earlier As New List(Of Bitmap)
            If Not tiffEnc.CreateNewFile AndAlso File.Exists(fileName) AndAlso New FileInfo(fileName).Length > 0 Then earlier = TiffIO.ReadAll(fileName)
            pages.AddRange(earlier)
            For Each img In items : pages.Add(img.Bitmap) : Next
            Try
                TiffIO.WriteAll(fileName, pages, tiffEnc.Compression)
            Finally
                For Each b In earlier : b.Dispose() : Next
            End Try
            Dim n = items.Count
            For i = 1 To n
                RaiseEvent ImageSaved(Me, New ImageSavedEventArgs(i * 100 \ n))
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Clear()
        End Sub
    End Class
End Namespace

Namespace Vintasoft.Imaging.Encoders
    Public MustInherit Class EncoderBase
    End Class

    Public Class TiffEncoder
        Inherits EncoderBase
        Public Property CreateNewFile As Boolean
        Public Property Compression As Vintasoft.Imaging.Tiff.TiffCompression = Vintasoft.Imaging.Tiff.TiffCompression.LZW
    End Class

    Public Class AvailableEncoders
        ' The encoder for a file name's extension; only TIFF is available, Nothing otherwise.
        Public Shared Function FindEncoder(fileName As String) As EncoderBase
            Dim ext = Path.GetExtension(fileName).ToLowerInvariant()
            Return If(ext = ".tif" OrElse ext = ".tiff", New TiffEncoder(), Nothing)
        End Function
    End Class
End Namespace
