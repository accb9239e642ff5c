' Stands in for VintaSoft Imaging's ImageViewer control (and its magnifier and size modes), drawn with System.Drawing.
Namespace Vintasoft.Imaging
    Public Enum ImageSizeMode
        Zoom
        RealSize
        FitBestSize
        AutoZoom
        FitToWidth
        FitToHeight
        Scale
    End Enum

    Public Class Magnifier
        Public Property BorderColor As Color = Color.Black
        Public Property Size As Size = New Size(100, 100)
    End Class

    ' What the image and thumbnail viewers share: an image collection and a focused index kept in step with it.
    Public MustInherit Class ImageViewerBase
        Inherits ScrollableControl
        Private mImages As ImageCollection
        Private mFocused As Integer = -1
        Private mSelection As RectangleF
        Public Event FocusedIndexChanged As EventHandler

        Protected Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
            AttachImages(New ImageCollection())
        End Sub

        Public ReadOnly Property Images As ImageCollection
            Get
                Return mImages
            End Get
        End Property

        Friend Sub AttachImages(c As ImageCollection)
            If mImages IsNot Nothing Then RemoveHandler mImages.Changed, AddressOf OnImagesChanged
            mImages = c
            AddHandler c.Changed, AddressOf OnImagesChanged
            SetFocused(If(c.Count > 0, 0, -1))
            UpdateLayout()
        End Sub

        Public Overridable Property FocusedIndex As Integer
            Get
                Return mFocused
            End Get
            Set(value As Integer)
                SetFocused(value)
            End Set
        End Property

        Protected Sub SetFocused(value As Integer)
            If value < -1 OrElse value >= mImages.Count Then value = If(mImages.Count > 0, Math.Max(0, Math.Min(value, mImages.Count - 1)), -1)
            If value = mFocused Then Return
            mFocused = value
            UpdateLayout()
            Invalidate()
            RaiseEvent FocusedIndexChanged(Me, EventArgs.Empty)
        End Sub

        Public Property SelectionRect As RectangleF
            Get
                Return mSelection
            End Get
            Set(value As RectangleF)
                mSelection = value
                Invalidate()
            End Set
        End Property

        Friend Overridable Sub OnImagesChanged(change As CollectionChange, index As Integer)
            Dim f = mFocused
            Select Case change
                Case CollectionChange.Inserted : f = If(f = -1, 0, If(index <= f, f + 1, f))
                Case CollectionChange.Removed : f = If(index < f, f - 1, Math.Min(f, mImages.Count - 1))
                Case CollectionChange.Cleared : f = -1
            End Select
            SetFocused(f)
            UpdateLayout()
            Invalidate()
        End Sub

        Protected MustOverride Sub UpdateLayout()

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateLayout()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso mImages IsNot Nothing Then RemoveHandler mImages.Changed, AddressOf OnImagesChanged
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class ImageViewer
        Inherits ImageViewerBase
        Private mSizeMode As ImageSizeMode = ImageSizeMode.AutoZoom
        Private mThumbs As ThumbnailViewer
        Private dragFrom As PointF?, mouseAt As Point?

        Public Property Magnifier As New Magnifier
        Public Property AutoMagnify As Boolean
        Public Property SelectionVisible As Boolean

        Public Property SizeMode As ImageSizeMode
            Get
                Return mSizeMode
            End Get
            Set(value As ImageSizeMode)
                mSizeMode = value
                UpdateLayout()
                Invalidate()
            End Set
        End Property

        ' Links a thumbnail viewer: it shows this viewer's images and both keep the same focused image.
        Public Property ThumbnailViewer As ThumbnailViewer
            Get
                Return mThumbs
            End Get
            Set(value As ThumbnailViewer)
                If mThumbs IsNot Nothing Then
                    RemoveHandler mThumbs.FocusedIndexChanged, AddressOf FollowThumbnails
                    RemoveHandler FocusedIndexChanged, AddressOf LeadThumbnails
                End If
                mThumbs = value
                If value Is Nothing Then Return
                value.AttachImages(Images)
                value.FocusedIndex = FocusedIndex
                AddHandler value.FocusedIndexChanged, AddressOf FollowThumbnails
                AddHandler FocusedIndexChanged, AddressOf LeadThumbnails
            End Set
        End Property

        Private Sub FollowThumbnails(sender As Object, e As EventArgs)
            If Not Images.Changing Then FocusedIndex = mThumbs.FocusedIndex
        End Sub

        Private Sub LeadThumbnails(sender As Object, e As EventArgs)
            If Not Images.Changing AndAlso mThumbs.FocusedIndex <> FocusedIndex Then mThumbs.FocusedIndex = FocusedIndex
        End Sub

        Public ReadOnly Property FocusedImage As VintasoftImage
            Get
                Return If(FocusedIndex < 0, Nothing, Images(FocusedIndex))
            End Get
        End Property

        Friend Overrides Sub OnImagesChanged(change As CollectionChange, index As Integer)
            If change <> CollectionChange.ImageChanged OrElse index = FocusedIndex Then SelectionRect = RectangleF.Empty
            MyBase.OnImagesChanged(change, index)
        End Sub

        ' Horizontal and vertical scale of the focused image for the size mode.
        Private Function ScaleOf(b As Bitmap) As SizeF
            Dim cw = ClientSize.Width, ch = ClientSize.Height
            Dim fitW = CSng(cw / b.Width), fitH = CSng(ch / b.Height)
            Dim k As Single
            Select Case mSizeMode
                Case ImageSizeMode.RealSize : k = 1
                ' The zoom is fixed in this stub at 96 over the image's horizontal resolution, so
                ' a 300-dpi scan is drawn at 0.32 of its pixel size and an image reporting no
                ' resolution at 1; the library's viewer takes the zoom for this mode from its Zoom
                ' property instead.
                Case ImageSizeMode.Zoom : k = 96.0F / If(b.HorizontalResolution > 0, b.HorizontalResolution, 96.0F)
                Case ImageSizeMode.FitBestSize : k = Math.Min(fitW, fitH)
                Case ImageSizeMode.AutoZoom : k = Math.Min(1.0F, Math.Min(fitW, fitH))
                Case ImageSizeMode.FitToWidth : k = fitW
                Case ImageSizeMode.FitToHeight : k = fitH
                Case Else : Return New SizeF(fitW, fitH)
            End Select
            Return New SizeF(k, k)
        End Function

        Private Function ImageBounds(b As Bitmap) As RectangleF
            Dim k = ScaleOf(b)
            Dim w = b.Width * k.Width, h = b.Height * k.Height
            Dim x = If(w < ClientSize.Width, (ClientSize.Width - w) / 2, AutoScrollPosition.X)
            Dim y = If(h < ClientSize.Height, (ClientSize.Height - h) / 2, AutoScrollPosition.Y)
            Return New RectangleF(CSng(x), CSng(y), w, h)
        End Function

        Protected Overrides Sub UpdateLayout()
            Dim img = FocusedImage
            If img Is Nothing Then
                AutoScrollMinSize = Size.Empty
            Else
                Dim k = ScaleOf(img.Bitmap)
                AutoScrollMinSize = New Size(CInt(Math.Floor(img.Bitmap.Width * k.Width)), CInt(Math.Floor(img.Bitmap.Height * k.Height)))
            End If
        End Sub

        Private Function ToImage(p As Point) As PointF
            Dim b = FocusedImage.Bitmap, r = ImageBounds(b)
            Return New PointF((p.X - r.X) * b.Width / r.Width, (p.Y - r.Y) * b.Height / r.Height)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim img = FocusedImage
            If img Is Nothing Then Return
            Dim b = img.Bitmap, r = ImageBounds(b)
            e.Graphics.DrawImage(b, r)
            If SelectionVisible AndAlso SelectionRect.Width > 0 AndAlso SelectionRect.Height > 0 Then
                Dim sx = r.Width / b.Width, sy = r.Height / b.Height
                Using pen As New Pen(Color.Blue) With {.DashStyle = Drawing2D.DashStyle.Dash}
                    e.Graphics.DrawRectangle(pen, r.X + SelectionRect.X * sx, r.Y + SelectionRect.Y * sy, SelectionRect.Width * sx, SelectionRect.Height * sy)
                End Using
            End If
            If AutoMagnify AndAlso mouseAt.HasValue AndAlso r.Contains(mouseAt.Value) Then
                Dim m = Magnifier.Size, c = ToImage(mouseAt.Value)
                Dim sw = m.Width * b.Width / r.Width / 2, sh = m.Height * b.Height / r.Height / 2
                Dim dest As New Rectangle(mouseAt.Value.X - m.Width \ 2, mouseAt.Value.Y - m.Height \ 2, m.Width, m.Height)
                e.Graphics.FillRectangle(SystemBrushes.Control, dest)
                e.Graphics.DrawImage(b, dest, New RectangleF(c.X - sw / 2, c.Y - sh / 2, sw, sh), GraphicsUnit.Pixel)
                Using pen As New Pen(Magnifier.BorderColor)
                    e.Graphics.DrawRectangle(pen, dest)
                End Using
            End If
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            If SelectionVisible AndAlso e.Button = MouseButtons.Left AndAlso FocusedImage IsNot Nothing Then
                dragFrom = ToImage(e.Location)
                SelectionRect = RectangleF.Empty
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            mouseAt = e.Location
            If dragFrom.HasValue AndAlso FocusedImage IsNot Nothing Then
                Dim a = dragFrom.Value, p = ToImage(e.Location)
                SelectionRect = RectangleF.FromLTRB(Math.Min(a.X, p.X), Math.Min(a.Y, p.Y), Math.Max(a.X, p.X), Math.Max(a.Y, p.Y))
            ElseIf AutoMagnify Then
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            dragFrom = Nothing
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            mouseAt = Nothing
            Invalidate()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then ThumbnailViewer = Nothing
            MyBase.Dispose(disposing)
            If disposing Then Images.Dispose()
        End Sub
    End Class
End Namespace
