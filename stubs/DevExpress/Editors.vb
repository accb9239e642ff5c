' Stands in for DevExpress (XtraEditors): editors and containers built on System.Windows.Forms controls.
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors
    Public Enum ImageLocation
        [Default]
        TopLeft
        TopCenter
        TopRight
        MiddleLeft
        MiddleCenter
        MiddleRight
        BottomLeft
        BottomCenter
        BottomRight
    End Enum
    Public Enum SplitFixedPanel
        None
        Panel1
        Panel2
    End Enum
    Public Enum SplitPanelVisibility
        Both
        Panel1
        Panel2
    End Enum

    ' Base of the text-like editors: an inner Windows control, optional side buttons from the repository item, and a border.
    Public Class BaseEdit
        Inherits Control
        Public Event EditValueChanged As EventHandler
        Friend props As RepositoryItem
        Protected inner As Control
        Private ReadOnly sideButtons As New List(Of Button)
        Private bs As BorderStyles = BorderStyles.Default
        Protected updating As Boolean
        Private menu As ContextMenuStrip

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            inner = CreateInner()
            If inner IsNot Nothing Then
                Controls.Add(inner)
                AddHandler inner.KeyDown, AddressOf InnerKeyDown
                AddHandler inner.KeyUp, Sub(s, e) OnKeyUp(e)
                AddHandler inner.KeyPress, AddressOf InnerKeyPress
                AddHandler inner.TextChanged, Sub(s, e) OnInnerTextChanged()
                AddHandler inner.Click, Sub(s, e) OnInnerClick()
                AddHandler inner.DoubleClick, Sub(s, e) OnDoubleClick(e)
                AddHandler inner.MouseDown, Sub(s, e) OnMouseDown(e)
                AddHandler inner.MouseUp, Sub(s, e) OnMouseUp(e)
            End If
            SetProperties(CreateProperties())
        End Sub

        Protected Overridable Function CreateProperties() As RepositoryItem
            Return New RepositoryItem
        End Function
        Protected Overridable Function CreateInner() As Control
            Return Nothing
        End Function
        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 20)
            End Get
        End Property

        Public ReadOnly Property Properties As RepositoryItem
            Get
                Return props
            End Get
        End Property

        ' Binds the editor to a repository item (its own, or a shared one for in-place editing).
        Friend Sub SetProperties(ByVal p As RepositoryItem)
            props = p
            p.Changed = CType([Delegate].Combine(p.Changed, New Action(AddressOf PropertiesChanged)), Action)
            AddHandler p.Appearance.Changed, Sub(s, e) PropertiesChanged()
            PropertiesChanged()
        End Sub
        Private Sub PropertiesChanged()
            If IsDisposed Then Return
            ApplyProperties()
            PerformLayout()
            Invalidate()
        End Sub

        Protected Overridable Sub ApplyProperties()
            props.Appearance.ApplyTo(Me)
            Dim tb = TryCast(inner, TextBox)
            Dim be = TryCast(props, RepositoryItemButtonEdit)
            If tb IsNot Nothing Then
                tb.BackColor = BackColor
                Dim te = TryCast(props, RepositoryItemTextEdit)
                If te IsNot Nothing Then tb.PasswordChar = te.PasswordChar
                tb.ReadOnly = props.ReadOnly OrElse (be IsNot Nothing AndAlso be.TextEditStyle <> TextEditStyles.Standard)
                Select Case props.Appearance.TextOptions.HAlignment
                    Case Utils.HorzAlignment.Far : tb.TextAlign = HorizontalAlignment.Right
                    Case Utils.HorzAlignment.Center : tb.TextAlign = HorizontalAlignment.Center
                    Case Else : tb.TextAlign = HorizontalAlignment.Left
                End Select
            End If
            For Each b In sideButtons
                Controls.Remove(b) : b.Dispose()
            Next
            sideButtons.Clear()
            If be IsNot Nothing AndAlso ShowsButtons Then
                For Each eb In be.Buttons
                    If Not eb.Visible Then Continue For
                    Dim b As New Button With {.TabStop = False, .Enabled = eb.Enabled, .Tag = eb, .FlatStyle = FlatStyle.System}
                    Select Case eb.Kind
                        Case ButtonPredefines.Combo, ButtonPredefines.DropDown, ButtonPredefines.Down
                            AddHandler b.Paint, Sub(s, pe)
                                                    Dim bb = CType(s, Button), cx = bb.Width \ 2, cy = bb.Height \ 2
                                                    pe.Graphics.FillPolygon(If(bb.Enabled, SystemBrushes.ControlText, SystemBrushes.GrayText), {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 2)})
                                                End Sub
                        Case ButtonPredefines.Close : b.Text = "x"
                        Case ButtonPredefines.Glyph : b.Text = eb.Caption : b.Image = eb.Image
                        Case Else : b.Text = If(eb.Caption <> "", eb.Caption, "...")
                    End Select
                    b.Width = If(eb.Width > 0, eb.Width, If(b.Text.Length > 1, TextRenderer.MeasureText(b.Text, Font).Width + 10, 18))
                    AddHandler b.Click, Sub(s, e) ButtonClicked(CType(CType(s, Button).Tag, EditorButton))
                    sideButtons.Add(b)
                    Controls.Add(b)
                Next
            End If
        End Sub
        Protected Overridable ReadOnly Property ShowsButtons As Boolean
            Get
                Return True
            End Get
        End Property

        Private Sub ButtonClicked(ByVal eb As EditorButton)
            If eb.Kind = ButtonPredefines.Combo OrElse eb.Kind = ButtonPredefines.DropDown Then ShowPopup()
            CType(props, RepositoryItemButtonEdit).RaiseButton(Me, eb)
            props.RaiseClick(Me)
        End Sub

        ' Entries offered by the drop-down list (text and the value it stands for).
        Protected Overridable Function PopupEntries() As List(Of KeyValuePair(Of String, Object))
            Return Nothing
        End Function
        Protected Overridable Sub OnPopupPicked(ByVal value As Object)
        End Sub
        Public Sub ShowPopup()
            Dim list = PopupEntries()
            If list Is Nothing OrElse props.ReadOnly Then Return
            If menu IsNot Nothing Then menu.Dispose()
            menu = New ContextMenuStrip
            For Each kv In list
                Dim v = kv.Value
                Dim mi = menu.Items.Add(kv.Key)
                AddHandler mi.Click, Sub(s, e) OnPopupPicked(v)
            Next
            If menu.Items.Count > 0 Then menu.Show(Me, New Point(0, Height))
        End Sub

        Private Sub InnerKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            OnKeyDown(e)
            If Not e.Handled AndAlso (e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down)) Then ShowPopup() : e.Handled = True
        End Sub
        Private Sub InnerKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            OnKeyPress(e)
            Dim te = TryCast(props, RepositoryItemTextEdit)
            If Not e.Handled AndAlso te IsNot Nothing AndAlso Not te.Mask.Accepts(e.KeyChar) Then e.Handled = True
        End Sub
        Private Sub OnInnerClick()
            Dim be = TryCast(props, RepositoryItemButtonEdit)
            If be IsNot Nothing AndAlso be.TextEditStyle <> TextEditStyles.Standard AndAlso PopupEntries() IsNot Nothing Then ShowPopup()
            props.RaiseClick(Me)
            OnClick(EventArgs.Empty)
        End Sub
        Protected Overridable Sub OnInnerTextChanged()
            OnTextChanged(EventArgs.Empty)
            If Not updating Then RaiseEditValueChanged()
        End Sub
        Protected Sub RaiseEditValueChanged()
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            props.RaiseEditValueChanged(Me)
        End Sub

        Public Overrides Property Text As String
            Get
                Return If(inner Is Nothing, MyBase.Text, inner.Text)
            End Get
            Set(ByVal value As String)
                If inner Is Nothing Then MyBase.Text = value Else inner.Text = value
            End Set
        End Property

        ''' <summary>
        ''' Reading EditValue gives the editor's text, so a number or date that was assigned comes
        ''' back as a string; DevExpress keeps and returns the object that was set.
        ''' </summary>
        Public Overridable Property EditValue As Object
            Get
                Return Text
            End Get
            Set(ByVal value As Object)
                ' Nothing and DBNull become an empty text and read back as an empty string, not as
                ' Nothing or DBNull as in DevExpress.
                Text = If(value Is Nothing OrElse IsDBNull(value), "", value.ToString())
            End Set
        End Property

        Public Property BorderStyle As BorderStyles
            Get
                Return bs
            End Get
            Set(ByVal value As BorderStyles)
                bs = value : PerformLayout() : Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
            MyBase.OnBackColorChanged(e)
            If inner IsNot Nothing Then inner.BackColor = BackColor
        End Sub
        Protected Overrides Sub OnTabStopChanged(ByVal e As EventArgs)
            MyBase.OnTabStopChanged(e)
            If inner IsNot Nothing Then inner.TabStop = TabStop
        End Sub
        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            If inner IsNot Nothing AndAlso inner.CanFocus Then inner.Focus()
        End Sub

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim r = ClientRectangle
            If bs <> BorderStyles.NoBorder Then r.Inflate(-2, -2)
            For Each b In sideButtons
                b.Bounds = New Rectangle(r.Right - b.Width, r.Top - 1, b.Width, r.Height + 2)
                r.Width -= b.Width
            Next
            If inner IsNot Nothing Then
                If TypeOf inner Is TextBox AndAlso Not CType(inner, TextBox).Multiline Then
                    inner.SetBounds(r.X + 1, r.Y + Math.Max(0, (r.Height - inner.Height) \ 2), Math.Max(1, r.Width - 1), inner.Height)
                Else
                    inner.Bounds = r
                End If
            End If
        End Sub
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' Every style other than NoBorder draws the same one-pixel solid line, while
            ' DevExpress draws each BorderStyles value in its own way.
            If bs <> BorderStyles.NoBorder Then ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub
    End Class

    Public Class TextEdit
        Inherits BaseEdit
        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemTextEdit
        End Function
        Protected Overrides Function CreateInner() As Control
            Return New TextBox With {.BorderStyle = System.Windows.Forms.BorderStyle.None}
        End Function
        Public Shadows ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return CType(props, RepositoryItemTextEdit)
            End Get
        End Property
        Private ReadOnly Property Box As TextBox
            Get
                Return CType(inner, TextBox)
            End Get
        End Property
        Public Property SelectionStart As Integer
            Get
                Return Box.SelectionStart
            End Get
            Set(ByVal value As Integer)
                Box.SelectionStart = value
            End Set
        End Property
    End Class

    Public Class MemoEdit
        Inherits TextEdit
        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemMemoEdit
        End Function
        Protected Overrides Function CreateInner() As Control
            Return New TextBox With {.BorderStyle = System.Windows.Forms.BorderStyle.None, .Multiline = True, .ScrollBars = ScrollBars.Vertical, .AcceptsReturn = True}
        End Function
        Public Shadows ReadOnly Property Properties As RepositoryItemMemoEdit
            Get
                Return CType(props, RepositoryItemMemoEdit)
            End Get
        End Property
    End Class

    Public Class ButtonEdit
        Inherits TextEdit
        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemButtonEdit
        End Function
        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return CType(props, RepositoryItemButtonEdit)
            End Get
        End Property
    End Class

    Public Class ComboBoxEdit
        Inherits ButtonEdit
        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemComboBox
        End Function
        Public Shadows ReadOnly Property Properties As RepositoryItemComboBox
            Get
                Return CType(props, RepositoryItemComboBox)
            End Get
        End Property
        Public Property SelectedIndex As Integer
            Get
                For i = 0 To Properties.Items.Count - 1
                    If Properties.Items(i) IsNot Nothing AndAlso Properties.Items(i).ToString() = Text Then Return i
                Next
                Return -1
            End Get
            Set(ByVal value As Integer)
                Text = If(value < 0 OrElse value >= Properties.Items.Count, "", Convert.ToString(Properties.Items(value)))
            End Set
        End Property
        Public Property SelectedItem As Object
            Get
                Dim i = SelectedIndex
                Return If(i >= 0, Properties.Items(i), If(Text = "", Nothing, Text))
            End Get
            Set(ByVal value As Object)
                Text = If(value Is Nothing, "", value.ToString())
            End Set
        End Property
        Public Overrides Property EditValue As Object
            Get
                Return SelectedItem
            End Get
            Set(ByVal value As Object)
                MyBase.EditValue = value
            End Set
        End Property
        Protected Overrides Function PopupEntries() As List(Of KeyValuePair(Of String, Object))
            Dim l As New List(Of KeyValuePair(Of String, Object))
            For Each o In Properties.Items
                l.Add(New KeyValuePair(Of String, Object)(Convert.ToString(o), o))
            Next
            Return l
        End Function
        Protected Overrides Sub OnPopupPicked(ByVal value As Object)
            SelectedItem = value
        End Sub
    End Class

    Public Class LookUpEdit
        Inherits ButtonEdit
        Private val As Object
        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemLookUpEdit
        End Function
        Public Shadows ReadOnly Property Properties As RepositoryItemLookUpEdit
            Get
                Return CType(props, RepositoryItemLookUpEdit)
            End Get
        End Property
        Protected Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            ShowValueText()
        End Sub
        Private Sub ShowValueText()
            If props Is Nothing OrElse inner Is Nothing Then Return
            updating = True
            Dim r = Properties.FindRow(val)
            inner.Text = If(r Is Nothing, If(val Is Nothing OrElse IsDBNull(val), Properties.NullText, val.ToString()), Properties.RowText(r))
            updating = False
        End Sub
        Public Overrides Property EditValue As Object
            Get
                Return val
            End Get
            Set(ByVal value As Object)
                Dim same = Object.Equals(val, value)
                val = value
                ShowValueText()
                If Not same Then RaiseEditValueChanged()
            End Set
        End Property
        Public Property ItemIndex As Integer
            Get
                Dim r = Properties.FindRow(val)
                Return If(r Is Nothing, -1, Properties.Rows().IndexOf(r))
            End Get
            Set(ByVal value As Integer)
                Dim rows = Properties.Rows()
                EditValue = If(value >= 0 AndAlso value < rows.Count, Properties.RowValue(rows(value)), Nothing)
            End Set
        End Property
        ''' <summary>
        ''' The lookup popup is a plain menu, with the columns of a row joined by three spaces and
        ''' no headers, instead of the grid of columns DevExpress shows.
        ''' </summary>
        Protected Overrides Function PopupEntries() As List(Of KeyValuePair(Of String, Object))
            Dim l As New List(Of KeyValuePair(Of String, Object))
            For Each r In Properties.Rows()
                Dim t = Properties.RowText(r)
                If Properties.Columns.Count > 1 Then
                    Dim parts As New List(Of String)
                    For Each c In Properties.Columns
                        parts.Add(Convert.ToString(RepositoryItemLookUpEdit.Field(r, c.FieldName)))
                    Next
                    t = String.Join("   ", parts.ToArray())
                End If
                l.Add(New KeyValuePair(Of String, Object)(t, Properties.RowValue(r)))
            Next
            Return l
        End Function
        Protected Overrides Sub OnPopupPicked(ByVal value As Object)
            EditValue = value
        End Sub
    End Class

    Public Class SpinEdit
        Inherits BaseEdit
        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemSpinEdit
        End Function
        Protected Overrides Function CreateInner() As Control
            Dim n As New NumericUpDown With {.BorderStyle = System.Windows.Forms.BorderStyle.None, .Maximum = Decimal.MaxValue, .Minimum = Decimal.MinValue}
            AddHandler n.ValueChanged, Sub(s, e) If Not updating Then RaiseEditValueChanged()
            Return n
        End Function
        Protected Overrides ReadOnly Property ShowsButtons As Boolean
            Get
                Return False
            End Get
        End Property
        Public Shadows ReadOnly Property Properties As RepositoryItemSpinEdit
            Get
                Return CType(props, RepositoryItemSpinEdit)
            End Get
        End Property
        Protected Overrides Sub OnInnerTextChanged()
            OnTextChanged(EventArgs.Empty)
        End Sub
        Protected Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            Dim n = CType(inner, NumericUpDown), p = Properties
            If p.MaxValue > p.MinValue Then
                n.Minimum = p.MinValue : n.Maximum = p.MaxValue
            End If
            n.ReadOnly = p.ReadOnly
        End Sub
        Public Overrides Property EditValue As Object
            Get
                Return CType(inner, NumericUpDown).Value
            End Get
            Set(ByVal value As Object)
                Dim n = CType(inner, NumericUpDown)
                Dim d As Decimal = 0
                If value IsNot Nothing AndAlso Not IsDBNull(value) Then Decimal.TryParse(value.ToString(), d)
                n.Value = Math.Min(n.Maximum, Math.Max(n.Minimum, d))
            End Set
        End Property
    End Class

    Public Class CheckEdit
        Inherits CheckBox
        Public Event EditValueChanged As EventHandler
        Public ReadOnly Property Properties As New RepositoryItemCheckEdit
        Public Sub New()
            Properties.Changed = Sub() Text = Properties.Caption
            Text = Properties.Caption
        End Sub
        Public Property EditValue As Object
            Get
                Return Checked
            End Get
            Set(ByVal value As Object)
                Checked = value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso CBool(value)
            End Set
        End Property
        Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
            MyBase.OnCheckedChanged(e)
            RaiseEvent EditValueChanged(Me, e)
        End Sub
    End Class

    Public Class PictureEdit
        Inherits PictureBox
        Public ReadOnly Property Properties As New RepositoryItemPictureEdit
        Public Sub New()
            Properties.Changed = Sub()
                                     ' Squeeze is drawn like Zoom here, so small pictures are
                                     ' enlarged; in DevExpress Squeeze only shrinks pictures
                                     ' larger than the control.
                                     SizeMode = If(Properties.SizeMode = PictureSizeMode.Zoom OrElse Properties.SizeMode = PictureSizeMode.Squeeze, PictureBoxSizeMode.Zoom, If(Properties.SizeMode = PictureSizeMode.Stretch, PictureBoxSizeMode.StretchImage, PictureBoxSizeMode.Normal))
                                     Invalidate()
                                 End Sub
        End Sub
        Public Property EditValue As Object
            Get
                ' Assigned bytes read back as the Image made from them, whereas DevExpress returns
                ' the value that was set, such as the byte array.
                Return Image
            End Get
            Set(ByVal value As Object)
                If TypeOf value Is Byte() Then
                    Image = Image.FromStream(New IO.MemoryStream(CType(value, Byte())))
                Else
                    Image = TryCast(value, Image)
                End If
            End Set
        End Property
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If Image Is Nothing OrElse SizeMode <> PictureBoxSizeMode.Normal Then MyBase.OnPaint(e) : Return
            Dim a = Properties.PictureAlignment, s = Image.Size, r = ClientRectangle
            Dim x = r.X, y = r.Y
            If a = ContentAlignment.TopCenter OrElse a = ContentAlignment.MiddleCenter OrElse a = ContentAlignment.BottomCenter Then x += (r.Width - s.Width) \ 2
            If a = ContentAlignment.TopRight OrElse a = ContentAlignment.MiddleRight OrElse a = ContentAlignment.BottomRight Then x += r.Width - s.Width
            If a = ContentAlignment.MiddleLeft OrElse a = ContentAlignment.MiddleCenter OrElse a = ContentAlignment.MiddleRight Then y += (r.Height - s.Height) \ 2
            If a = ContentAlignment.BottomLeft OrElse a = ContentAlignment.BottomCenter OrElse a = ContentAlignment.BottomRight Then y += r.Height - s.Height
            e.Graphics.DrawImage(Image, x, y, s.Width, s.Height)
        End Sub
    End Class

    Public Class RadioGroup
        Inherits BaseEdit
        Private ReadOnly radios As New List(Of RadioButton)
        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemRadioGroup
        End Function
        Public Shadows ReadOnly Property Properties As RepositoryItemRadioGroup
            Get
                Return CType(props, RepositoryItemRadioGroup)
            End Get
        End Property
        Protected Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            If radios Is Nothing Then Return
            Dim sel = SelectedIndex
            For Each r In radios
                Controls.Remove(r) : r.Dispose()
            Next
            radios.Clear()
            For Each it In Properties.Items
                Dim rb As New RadioButton With {.Text = it.Description, .Tag = it, .AutoSize = False}
                AddHandler rb.CheckedChanged, Sub(s, e) If CType(s, RadioButton).Checked Then RaiseEditValueChanged()
                radios.Add(rb) : Controls.Add(rb)
            Next
            If sel >= 0 AndAlso sel < radios.Count Then radios(sel).Checked = True
        End Sub
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If radios Is Nothing OrElse radios.Count = 0 Then Return
            Dim h = Math.Max(18, (ClientSize.Height - 4) \ radios.Count)
            For i = 0 To radios.Count - 1
                radios(i).SetBounds(4, 2 + i * h, ClientSize.Width - 8, h)
            Next
        End Sub
        Public Property SelectedIndex As Integer
            Get
                If radios Is Nothing Then Return -1
                Return radios.FindIndex(Function(r) r.Checked)
            End Get
            Set(ByVal value As Integer)
                For i = 0 To radios.Count - 1
                    radios(i).Checked = (i = value)
                Next
            End Set
        End Property
        Public Overrides Property EditValue As Object
            Get
                Dim i = SelectedIndex
                Return If(i < 0, Nothing, Properties.Items(i).Value)
            End Get
            Set(ByVal value As Object)
                SelectedIndex = Properties.Items.ToList().FindIndex(Function(it) Object.Equals(it.Value, value) OrElse (value IsNot Nothing AndAlso it.Value IsNot Nothing AndAlso it.Value.ToString() = value.ToString()))
            End Set
        End Property
    End Class

    Public Class MarqueeProgressBarControl
        Inherits ProgressBar
        Public ReadOnly Property Properties As New RepositoryItemMarqueeProgressBar
        Public Sub New()
            Style = ProgressBarStyle.Marquee
            Properties.Changed = Sub()
                                     Style = If(Properties.Stopped, ProgressBarStyle.Blocks, ProgressBarStyle.Marquee)
                                     If Properties.Stopped Then Value = 0
                                 End Sub
        End Sub
        Public Property EditValue As Object
    End Class

    Public Class ListBoxControl
        Inherits ListBox
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LabelControl
        Inherits Label
        Public ReadOnly Property Appearance As New Utils.AppearanceObject
        Public Sub New()
            AutoSize = True
            AddHandler Appearance.Changed, Sub(s, e)
                                               Appearance.ApplyTo(Me)
                                               If Appearance.TextOptions.HAlignment = Utils.HorzAlignment.Center Then TextAlign = ContentAlignment.TopCenter
                                               If Appearance.TextOptions.HAlignment = Utils.HorzAlignment.Far Then TextAlign = ContentAlignment.TopRight
                                           End Sub
        End Sub
    End Class

    Public Class SimpleButton
        Inherits Button
        Private Shared tips As ToolTip
        Private st As Utils.SuperToolTip
        Public Property SuperTip As Utils.SuperToolTip
            Get
                Return st
            End Get
            Set(ByVal value As Utils.SuperToolTip)
                st = value
                If tips Is Nothing Then tips = New ToolTip
                tips.SetToolTip(Me, If(value Is Nothing, Nothing, value.ToString()))
            End Set
        End Property
    End Class

    ' A button whose right part opens DropDownControl (a PopupMenu); the rest clicks as usual.
    Public Class DropDownButton
        Inherits SimpleButton
        Private arrowDown As Boolean
        Public Property DropDownControl As XtraBars.PopupMenu
        Private ReadOnly Property ArrowRect As Rectangle
            Get
                Return New Rectangle(Width - 18, 0, 18, Height)
            End Get
        End Property
        Public Sub ShowDropDown()
            If DropDownControl IsNot Nothing Then DropDownControl.ShowPopup(Me, New Point(0, Height))
        End Sub
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            arrowDown = DropDownControl IsNot Nothing AndAlso ArrowRect.Contains(e.Location)
            MyBase.OnMouseDown(e)
        End Sub
        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            If arrowDown Then
                arrowDown = False : ShowDropDown()
            Else
                MyBase.OnClick(e)
            End If
        End Sub
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If DropDownControl Is Nothing Then Return
            Dim r = ArrowRect
            e.Graphics.DrawLine(SystemPens.ControlDark, r.X, 4, r.X, Height - 5)
            Dim cx = r.X + r.Width \ 2, cy = Height \ 2
            e.Graphics.FillPolygon(SystemBrushes.ControlText, {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 2)})
        End Sub
    End Class

    Public Class XtraForm
        Inherits Form
    End Class
    Public Class XtraUserControl
        Inherits UserControl
    End Class
    Public Class XtraScrollableControl
        Inherits Panel
        Public Sub New()
            AutoScroll = True
        End Sub
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize
        Private bs As BorderStyles = BorderStyles.Default
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub
        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return bs
            End Get
            Set(ByVal value As BorderStyles)
                bs = value : Invalidate()
            End Set
        End Property
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' As in BaseEdit, every border style except NoBorder gives the same solid line, unlike
            ' DevExpress.
            If bs <> BorderStyles.NoBorder Then ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
        End Sub
    End Class

    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class SplitGroupPanel
        Inherits PanelControl
        Public Property MinSize As Integer
        Public Sub New()
            BorderStyle = BorderStyles.NoBorder
        End Sub
    End Class

    ' Two panels side by side (Horizontal) or stacked, with a draggable splitter between them.
    Public Class SplitContainerControl
        Inherits ContainerControl
        Implements ISupportInitialize
        Private horz As Boolean = True, pos As Integer = 100, fixedP As SplitFixedPanel = SplitFixedPanel.Panel1
        Private vis As SplitPanelVisibility = SplitPanelVisibility.Both, dragging As Boolean
        Private Const SplitterSize As Integer = 6
        Public ReadOnly Property Panel1 As New SplitGroupPanel
        Public ReadOnly Property Panel2 As New SplitGroupPanel
        Public Sub New()
            Controls.Add(Panel1) : Controls.Add(Panel2)
        End Sub
        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(400, 200)
            End Get
        End Property
        Public Property Horizontal As Boolean
            Get
                Return horz
            End Get
            Set(ByVal value As Boolean)
                horz = value : Cursor = If(horz, Cursors.VSplit, Cursors.HSplit) : PerformLayout()
            End Set
        End Property
        Public Property SplitterPosition As Integer
            Get
                Return pos
            End Get
            Set(ByVal value As Integer)
                pos = Math.Max(0, value) : PerformLayout()
            End Set
        End Property
        Public Property FixedPanel As SplitFixedPanel
            Get
                Return fixedP
            End Get
            Set(ByVal value As SplitFixedPanel)
                fixedP = value : PerformLayout()
            End Set
        End Property
        Public Property PanelVisibility As SplitPanelVisibility
            Get
                Return vis
            End Get
            Set(ByVal value As SplitPanelVisibility)
                vis = value : PerformLayout()
            End Set
        End Property
        Private ReadOnly Property Extent As Integer
            Get
                Return If(horz, ClientSize.Width, ClientSize.Height)
            End Get
        End Property
        ' Size of the first panel, from the position measured at the fixed panel's edge.
        Private Function FirstSize() As Integer
            Dim f = If(fixedP = SplitFixedPanel.Panel2, Extent - SplitterSize - pos, pos)
            f = Math.Max(Panel1.MinSize, Math.Min(f, Extent - SplitterSize - Panel2.MinSize))
            Return Math.Max(0, f)
        End Function
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim r = ClientRectangle
            Panel1.Visible = vis <> SplitPanelVisibility.Panel2
            Panel2.Visible = vis <> SplitPanelVisibility.Panel1
            If vis <> SplitPanelVisibility.Both Then
                If Panel1.Visible Then Panel1.Bounds = r Else Panel2.Bounds = r
                Return
            End If
            Dim f = FirstSize()
            If horz Then
                Panel1.SetBounds(0, 0, f, r.Height)
                Panel2.SetBounds(f + SplitterSize, 0, Math.Max(0, r.Width - f - SplitterSize), r.Height)
            Else
                Panel1.SetBounds(0, 0, r.Width, f)
                Panel2.SetBounds(0, f + SplitterSize, r.Width, Math.Max(0, r.Height - f - SplitterSize))
            End If
        End Sub
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            dragging = vis = SplitPanelVisibility.Both AndAlso e.Button = MouseButtons.Left
        End Sub
        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not dragging Then Return
            Dim p = If(horz, e.X, e.Y) - SplitterSize \ 2
            SplitterPosition = If(fixedP = SplitFixedPanel.Panel2, Extent - SplitterSize - p, p)
        End Sub
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            dragging = False
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            PerformLayout()
        End Sub
    End Class

    Public NotInheritable Class XtraMessageBox
        Public Shared Function Show(ByVal text As String) As DialogResult
            Return MessageBox.Show(text)
        End Function
        Public Shared Function Show(ByVal text As String, ByVal caption As String) As DialogResult
            Return MessageBox.Show(text, caption)
        End Function
        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(text, caption, buttons)
        End Function
        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function
        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon, defaultButton)
        End Function
        Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String) As DialogResult
            Return MessageBox.Show(owner, text)
        End Function
        Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String) As DialogResult
            Return MessageBox.Show(owner, text, caption)
        End Function
        Public Shared Function Show(ByVal owner As IWin32Window, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons, icon)
        End Function
    End Class
End Namespace
