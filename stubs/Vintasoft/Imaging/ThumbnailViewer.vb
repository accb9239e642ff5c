' Stands in for VintaSoft Imaging's ThumbnailViewer control: a scrolling strip of page thumbnails with focus and selection.
Namespace Vintasoft.Imaging
    Public Enum FlowStyle
        VerticalOneColumn
        HorizontalOneRow
    End Enum

    Public Class ThumbnailAppearance
        Public Property BackColor As Color = Color.Transparent
        Public Property BorderColor As Color = Color.Gray
        Public Property BorderStyle As ButtonBorderStyle = ButtonBorderStyle.Solid
        Public Property BorderWidth As Integer = 1
    End Class

    Public Class ThumbnailViewer
        Inherits ImageViewerBase
        Private mFlow As FlowStyle = FlowStyle.VerticalOneColumn
        Private mSize As New Size(96, 128)
        Private mMargin As New Padding(3)
        Private hovered As Integer = -1

        Public Property AutoToolTipPrefix As String
        Public Property FocusedThumbnailAppearance As New ThumbnailAppearance With {.BorderColor = Color.Black}
        Public Property HoveredThumbnailAppearance As New ThumbnailAppearance With {.BorderColor = Color.LightBlue}
        Public Property SelectedThumbnailAppearance As New ThumbnailAppearance With {.BackColor = Color.LightBlue, .BorderColor = Color.Blue}
        Public Property ThumbnailContextMenu As ContextMenu
        Public ReadOnly Property SelectedIndices As New List(Of Integer)

        Public Property FlowStyle As FlowStyle
            Get
                Return mFlow
            End Get
            Set(value As FlowStyle)
                mFlow = value : UpdateLayout() : Invalidate()
            End Set
        End Property

        Public Property ThumbnailSize As Size
            Get
                Return mSize
            End Get
            Set(value As Size)
                mSize = value : UpdateLayout() : Invalidate()
            End Set
        End Property

        Public Property ThumbnailMargin As Padding
            Get
                Return mMargin
            End Get
            Set(value As Padding)
                mMargin = value : UpdateLayout() : Invalidate()
            End Set
        End Property

        ' Focusing a thumbnail from code also makes it the only selected one.
        Public Overrides Property FocusedIndex As Integer
            Get
                Return MyBase.FocusedIndex
            End Get
            Set(value As Integer)
                SelectedIndices.Clear()
                If value >= 0 AndAlso value < Images.Count Then SelectedIndices.Add(value)
                SetFocused(value)
                If FocusedIndex >= 0 AndAlso Not ClientRectangle.Contains(CellBounds(FocusedIndex)) Then
                    Dim r = CellBounds(FocusedIndex)
                    AutoScrollPosition = New Point(r.X - AutoScrollPosition.X - mMargin.Left, r.Y - AutoScrollPosition.Y - mMargin.Top)
                End If
                Invalidate()
            End Set
        End Property

        Friend Overrides Sub OnImagesChanged(change As CollectionChange, index As Integer)
            For i = SelectedIndices.Count - 1 To 0 Step -1
                Dim s = SelectedIndices(i)
                If change = CollectionChange.Cleared OrElse (change = CollectionChange.Removed AndAlso s = index) Then
                    SelectedIndices.RemoveAt(i)
                ElseIf change = CollectionChange.Removed AndAlso s > index Then
                    SelectedIndices(i) = s - 1
                ElseIf change = CollectionChange.Inserted AndAlso s >= index Then
                    SelectedIndices(i) = s + 1
                End If
            Next
            hovered = -1
            MyBase.OnImagesChanged(change, index)
            If SelectedIndices.Count = 0 AndAlso FocusedIndex >= 0 Then SelectedIndices.Add(FocusedIndex)
        End Sub

        Private ReadOnly Property CellSize As Size
            Get
                Return New Size(mSize.Width + mMargin.Horizontal, mSize.Height + mMargin.Vertical)
            End Get
        End Property

        Private Function CellBounds(i As Integer) As Rectangle
            Dim c = CellSize
            Dim x = If(mFlow = FlowStyle.HorizontalOneRow, i * c.Width, 0), y = If(mFlow = FlowStyle.HorizontalOneRow, 0, i * c.Height)
            Return New Rectangle(x + AutoScrollPosition.X + mMargin.Left, y + AutoScrollPosition.Y + mMargin.Top, mSize.Width, mSize.Height)
        End Function

        Private Function HitTest(p As Point) As Integer
            For i = 0 To Images.Count - 1
                If CellBounds(i).Contains(p) Then Return i
            Next
            Return -1
        End Function

        Protected Overrides Sub UpdateLayout()
            Dim c = CellSize, n = Images.Count
            AutoScrollMinSize = If(mFlow = FlowStyle.HorizontalOneRow, New Size(n * c.Width, c.Height), New Size(c.Width, n * c.Height))
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For i = 0 To Images.Count - 1
                Dim r = CellBounds(i)
                If Not r.IntersectsWith(e.ClipRectangle) Then Continue For
                Dim look = If(i = FocusedIndex, FocusedThumbnailAppearance, If(SelectedIndices.Contains(i), SelectedThumbnailAppearance, If(i = hovered, HoveredThumbnailAppearance, Nothing)))
                If look IsNot Nothing AndAlso look.BackColor.A > 0 Then
                    Using br As New SolidBrush(look.BackColor)
                        e.Graphics.FillRectangle(br, r)
                    End Using
                End If
                Dim t = Images(i).GetThumbnail(New Size(Math.Max(1, r.Width - 6), Math.Max(1, r.Height - 6)))
                e.Graphics.DrawImage(t, r.X + (r.Width - t.Width) \ 2, r.Y + (r.Height - t.Height) \ 2, t.Width, t.Height)
                If look Is Nothing Then look = New ThumbnailAppearance With {.BorderColor = Color.LightGray}
                If look.BorderWidth > 0 Then
                    ControlPaint.DrawBorder(e.Graphics, r, look.BorderColor, look.BorderWidth, look.BorderStyle, look.BorderColor, look.BorderWidth, look.BorderStyle,
                                            look.BorderColor, look.BorderWidth, look.BorderStyle, look.BorderColor, look.BorderWidth, look.BorderStyle)
                End If
            Next
        End Sub

        ' Click focuses and selects one thumbnail, Ctrl+click toggles one, Shift+click selects a range.
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Dim i = HitTest(e.Location)
            If i < 0 Then Return
            If e.Button = MouseButtons.Left AndAlso (ModifierKeys And Keys.Control) <> 0 Then
                If SelectedIndices.Contains(i) Then SelectedIndices.Remove(i) Else SelectedIndices.Add(i)
            ElseIf e.Button = MouseButtons.Left AndAlso (ModifierKeys And Keys.Shift) <> 0 AndAlso FocusedIndex >= 0 Then
                SelectedIndices.Clear()
                For j = Math.Min(i, FocusedIndex) To Math.Max(i, FocusedIndex) : SelectedIndices.Add(j) : Next
            ElseIf e.Button = MouseButtons.Left OrElse Not SelectedIndices.Contains(i) Then
                SelectedIndices.Clear()
                SelectedIndices.Add(i)
            End If
            SelectedIndices.Sort()
            SetFocused(i)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim i = HitTest(e.Location)
            If i <> hovered Then hovered = i : Invalidate()
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            hovered = -1
            Invalidate()
        End Sub

        ' A right click on a thumbnail opens ThumbnailContextMenu instead of the control's own menu.
        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = &H7B AndAlso ThumbnailContextMenu IsNot Nothing Then
                Dim p = PointToClient(MousePosition)
                If HitTest(p) >= 0 Then
                    ThumbnailContextMenu.Show(Me, p)
                    Return
                End If
            End If
            MyBase.WndProc(m)
        End Sub
    End Class
End Namespace
