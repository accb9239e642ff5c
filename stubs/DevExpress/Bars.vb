' Stands in for DevExpress (XtraBars): BarManager turns its bars, items and links into MenuStrip/ToolStrip/StatusStrip in its dock controls.
Imports System.Collections.ObjectModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraBars
    Public Enum BarDockStyle
        None
        Left
        Top
        Right
        Bottom
        Standalone
    End Enum
    <Flags> Public Enum BarCanDockStyle
        None = 0
        Floating = 1
        Left = 2
        Top = 4
        Right = 8
        Bottom = 16
        Standalone = 32
        All = 63
    End Enum
    Public Enum BarItemVisibility
        Always
        Never
        OnlyInCustomizing
        OnlyInRuntime
    End Enum
    Public Enum BarItemPaintStyle
        Standard
        Caption
        CaptionInMenu
        CaptionGlyph
    End Enum
    <Flags> Public Enum BarLinkUserDefines
        None = 0
        Caption = 1
        Glyph = 2
        PaintStyle = 4
        Width = 8
    End Enum
    Public Enum BarItemLinkAlignment
        [Default]
        Left
        Right
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As BarItem
        Public Sub New(ByVal item As BarItem)
            Me.Item = item
        End Sub
    End Class
    Public Delegate Sub ItemClickEventHandler(ByVal sender As Object, ByVal e As ItemClickEventArgs)

    Public Class LinkPersistInfo
        Public Property Item As BarItem
        Public Property BeginGroup As Boolean
        Public Property UserDefine As BarLinkUserDefines
        Public Property PaintStyle As BarItemPaintStyle
        Public Property UserCaption As String = ""
        Public Sub New(ByVal item As BarItem)
            Me.Item = item
        End Sub
        Public Sub New(ByVal item As BarItem, ByVal beginGroup As Boolean)
            Me.Item = item : Me.BeginGroup = beginGroup
        End Sub
        Public Sub New(ByVal userDefine As BarLinkUserDefines, ByVal item As BarItem, ByVal paintStyle As BarItemPaintStyle)
            Me.Item = item : Me.UserDefine = userDefine : Me.PaintStyle = paintStyle
        End Sub
        ''' <summary>
        ''' The mostRecentlyUsed, visible, width and glyph arguments are dropped here, so such a
        ''' link looks like its item; DevExpress keeps these values on the link.
        ''' </summary>
        Public Sub New(ByVal userDefine As BarLinkUserDefines, ByVal item As BarItem, ByVal caption As String, ByVal beginGroup As Boolean, ByVal mostRecentlyUsed As Boolean, ByVal visible As Boolean, ByVal width As Integer, ByVal glyph As Image, ByVal paintStyle As BarItemPaintStyle)
            Me.New(userDefine, item, paintStyle)
            Me.UserCaption = caption : Me.BeginGroup = beginGroup
        End Sub
        Friend ReadOnly Property EffectivePaintStyle As BarItemPaintStyle
            Get
                Return If((UserDefine And BarLinkUserDefines.PaintStyle) <> 0, PaintStyle, Item.PaintStyle)
            End Get
        End Property
    End Class
    Public Class LinksInfo
        Inherits Collection(Of LinkPersistInfo)
        Public Sub AddRange(ByVal links() As LinkPersistInfo)
            For Each l In links
                Add(l)
            Next
        End Sub
    End Class

    ' Where a link is shown: decides which tool strip item stands for it.
    Friend Enum LinkPlace
        Menu
        MainMenu
        Toolbar
        StatusBar
    End Enum

    Public Class BarItem
        Inherits Component
        Public Event ItemClick As ItemClickEventHandler
        Public Event ItemDoubleClick As ItemClickEventHandler
        Friend ReadOnly Views As New List(Of ToolStripItem)
        Private cap As String = "", en As Boolean = True, vis As BarItemVisibility = BarItemVisibility.Always
        Private gl As Image, tip As Utils.SuperToolTip
        Public Property Name As String = ""
        Public Property Id As Integer
        Public Property Tag As Object
        Public Property Manager As BarManager
        Public Property PaintStyle As BarItemPaintStyle
        Public Property Alignment As BarItemLinkAlignment
        Public Property Border As XtraEditors.Controls.BorderStyles
        Public Property Caption As String
            Get
                Return cap
            End Get
            Set(ByVal value As String)
                cap = value : UpdateViews()
            End Set
        End Property
        Public Property Enabled As Boolean
            Get
                Return en
            End Get
            Set(ByVal value As Boolean)
                en = value : UpdateViews()
            End Set
        End Property
        Public Property Visibility As BarItemVisibility
            Get
                Return vis
            End Get
            Set(ByVal value As BarItemVisibility)
                vis = value : UpdateViews()
            End Set
        End Property
        Public Property Glyph As Image
            Get
                Return gl
            End Get
            Set(ByVal value As Image)
                gl = value : UpdateViews()
            End Set
        End Property
        Public Property SuperTip As Utils.SuperToolTip
            Get
                Return tip
            End Get
            Set(ByVal value As Utils.SuperToolTip)
                tip = value : UpdateViews()
            End Set
        End Property

        Friend Function CreateView(ByVal link As LinkPersistInfo, ByVal place As LinkPlace) As ToolStripItem
            Dim v = MakeView(place)
            v.Tag = link
            Dim ps = link.EffectivePaintStyle
            If place = LinkPlace.Menu OrElse place = LinkPlace.MainMenu OrElse ps = BarItemPaintStyle.CaptionGlyph OrElse ps = BarItemPaintStyle.Caption Then
                v.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Else
                v.DisplayStyle = If(gl IsNot Nothing AndAlso Not TypeOf Me Is BarStaticItem, ToolStripItemDisplayStyle.Image, ToolStripItemDisplayStyle.Text)
            End If
            If Alignment = BarItemLinkAlignment.Right Then v.Alignment = ToolStripItemAlignment.Right
            AddHandler v.Click, Sub(s, e) OnClick()
            v.DoubleClickEnabled = True
            AddHandler v.DoubleClick, Sub(s, e) RaiseEvent ItemDoubleClick(Me, New ItemClickEventArgs(Me))
            Views.Add(v)
            UpdateView(v)
            Return v
        End Function
        Friend Overridable Function MakeView(ByVal place As LinkPlace) As ToolStripItem
            If place = LinkPlace.Menu OrElse place = LinkPlace.MainMenu Then Return New ToolStripMenuItem
            Return New ToolStripButton
        End Function
        Friend Overridable Sub UpdateView(ByVal v As ToolStripItem)
            Dim link = TryCast(v.Tag, LinkPersistInfo)
            ' A non-empty UserCaption replaces the item's caption whether or not UserDefine
            ' includes Caption, while DevExpress uses the link's own caption only when that flag
            ' is set.
            If Not TypeOf v Is ToolStripControlHost Then v.Text = If(link IsNot Nothing AndAlso link.UserCaption <> "", link.UserCaption, cap)
            v.Enabled = en
            v.Available = vis <> BarItemVisibility.Never AndAlso vis <> BarItemVisibility.OnlyInCustomizing
            v.Image = gl
            v.ToolTipText = If(tip IsNot Nothing, tip.ToString(), cap)
        End Sub
        Protected Sub UpdateViews()
            For Each v In Views
                UpdateView(v)
            Next
        End Sub
        Protected Overridable Sub OnClick()
            RaiseItemClick()
        End Sub
        Protected Sub RaiseItemClick()
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    Public Class BarCheckItem
        Inherits BarItem
        Public Event CheckedChanged As ItemClickEventHandler
        Private chk As Boolean
        Public Property Checked As Boolean
            Get
                Return chk
            End Get
            Set(ByVal value As Boolean)
                If chk = value Then Return
                chk = value : UpdateViews()
                RaiseEvent CheckedChanged(Me, New ItemClickEventArgs(Me))
            End Set
        End Property
        Friend Overrides Sub UpdateView(ByVal v As ToolStripItem)
            MyBase.UpdateView(v)
            If TypeOf v Is ToolStripMenuItem Then CType(v, ToolStripMenuItem).Checked = chk
            If TypeOf v Is ToolStripButton Then CType(v, ToolStripButton).Checked = chk
        End Sub
        Protected Overrides Sub OnClick()
            Checked = Not Checked
            RaiseItemClick()
        End Sub
    End Class

    Public Class BarStaticItem
        Inherits BarItem
        ''' <summary>
        ''' These three are only stored and the label sizes to its text, whereas DevExpress uses
        ''' them to size and align a static item.
        ''' </summary>
        Public Property TextAlignment As StringAlignment
        Public Property AutoSize As Integer
        Public Property Width As Integer
        Friend Overrides Function MakeView(ByVal place As LinkPlace) As ToolStripItem
            If place = LinkPlace.StatusBar Then Return New ToolStripStatusLabel
            Return New ToolStripLabel
        End Function
    End Class

    Public Class BarSubItem
        Inherits BarItem
        Public Event Popup As EventHandler
        Public ReadOnly Property LinksPersistInfo As New LinksInfo
        Friend Overrides Function MakeView(ByVal place As LinkPlace) As ToolStripItem
            Dim d As ToolStripDropDownItem
            If place = LinkPlace.Menu OrElse place = LinkPlace.MainMenu Then d = New ToolStripMenuItem Else d = New ToolStripDropDownButton
            ' The drop-down items are built once, when the view is made, so links added later,
            ' even in a Popup handler, never show; in DevExpress they appear the next time the sub
            ' item opens.
            BarManager.AddLinks(d.DropDownItems, LinksPersistInfo, LinkPlace.Menu)
            AddHandler d.DropDownOpening, Sub(s, e) RaiseEvent Popup(Me, EventArgs.Empty)
            Return d
        End Function
        Protected Overrides Sub OnClick()
        End Sub
    End Class

    ' Hosts an editor made from Edit; its value is kept in EditValue.
    Public Class BarEditItem
        Inherits BarItem
        Public Event EditValueChanged As EventHandler
        Private val As Object, syncing As Boolean
        Public Property Edit As RepositoryItem
        Public Property Width As Integer = 100
        Public Property EditValue As Object
            Get
                Return val
            End Get
            Set(ByVal value As Object)
                If Object.Equals(val, value) Then Return
                val = value
                syncing = True
                For Each v In Views
                    Dim h = TryCast(v, ToolStripControlHost)
                    If h IsNot Nothing Then CType(h.Control, BaseEdit).EditValue = value
                Next
                syncing = False
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property
        Friend Overrides Function MakeView(ByVal place As LinkPlace) As ToolStripItem
            Dim ed = If(Edit, New RepositoryItemTextEdit).CreateEditor()
            ed.Width = Width
            ed.EditValue = val
            AddHandler ed.EditValueChanged, Sub(s, e) If Not syncing Then EditValue = ed.EditValue
            Return New ToolStripControlHost(ed) With {.AutoSize = False, .Width = Width, .Height = 20}
        End Function
        ' Mono leaves a hidden host's editor on screen, so it is hidden with its item.
        Friend Overrides Sub UpdateView(ByVal v As ToolStripItem)
            MyBase.UpdateView(v)
            CType(v, ToolStripControlHost).Control.Visible = v.Available
        End Sub
        Protected Overrides Sub OnClick()
        End Sub
    End Class

    ''' <summary>
    ''' Nothing here reads these options, so every bar looks and behaves the same; in DevExpress
    ''' they change how a bar is drawn, wrapped and customized.
    ''' </summary>
    Public Class OptionsBar
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DisableClose As Boolean
        Public Property DisableCustomization As Boolean
        Public Property DrawDragBorder As Boolean = True
        Public Property MultiLine As Boolean
        Public Property UseWholeRow As Boolean
    End Class

    Public Class Bar
        Friend Strip As ToolStrip
        Private vis As Boolean = True
        Public Property BarName As String = ""
        Public Property Text As String = ""
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle = BarDockStyle.Top
        Public Property CanDockStyle As BarCanDockStyle = BarCanDockStyle.All
        Public Property StandaloneBarDockControl As StandaloneBarDockControl
        Public Property Manager As BarManager
        Public ReadOnly Property LinksPersistInfo As New LinksInfo
        Public ReadOnly Property OptionsBar As New OptionsBar
        Public Property Visible As Boolean
            Get
                Return vis
            End Get
            Set(ByVal value As Boolean)
                vis = value
                If Strip IsNot Nothing Then Strip.Visible = value
            End Set
        End Property
    End Class

    ' The panel a BarManager fills with the strips of the bars docked to its side.
    Public Class BarDockControl
        Inherits Panel
        Friend Side As BarDockStyle = BarDockStyle.Top
        Friend Sub AddStrip(ByVal s As ToolStrip)
            Dim vertical = Side = BarDockStyle.Left OrElse Side = BarDockStyle.Right
            If vertical Then
                s.Dock = DockStyle.Left : s.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
            Else
                s.Dock = If(TypeOf Me Is StandaloneBarDockControl, DockStyle.Fill, DockStyle.Top)
            End If
            Controls.Add(s)
            Controls.SetChildIndex(s, 0)
            AddHandler s.SizeChanged, Sub() FitStrips()
            AddHandler s.VisibleChanged, Sub() FitStrips()
            FitStrips()
        End Sub
        Friend Sub FitStrips()
            If TypeOf Me Is StandaloneBarDockControl Then Return
            Dim total = 0
            For Each c As Control In Controls
                If c.Visible OrElse Not c.IsHandleCreated Then total += If(Side = BarDockStyle.Left OrElse Side = BarDockStyle.Right, c.Width, c.Height)
            Next
            If Side = BarDockStyle.Left OrElse Side = BarDockStyle.Right Then Width = total Else Height = total
        End Sub
    End Class
    Public Class StandaloneBarDockControl
        Inherits BarDockControl
        Public Property AutoSizeInLayoutControl As Boolean
        Public Sub New()
            Side = BarDockStyle.Standalone
        End Sub
    End Class

    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize
        Private built As Boolean
        Public ReadOnly Property Bars As New BarsCollection
        Public ReadOnly Property DockControls As New DockControlsCollection
        Public ReadOnly Property Items As New BarItemsCollection(Me)
        Public ReadOnly Property RepositoryItems As New List(Of RepositoryItem)
        Public Property Form As Control
        Public Property MainMenu As Bar
        Public Property StatusBar As Bar
        Public Property MaxItemId As Integer
        Public Sub New()
        End Sub
        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ForceInitialize()
        End Sub
        ' Builds the strips once: bars by row and column into the dock control of their side.
        Public Sub ForceInitialize()
            ' The strips are built only once, so bars or links added after the first call are not
            ' shown, while DevExpress updates its bars when links are added at runtime.
            If built Then Return
            built = True
            For Each b In Bars.OrderBy(Function(x) x.DockRow).ThenBy(Function(x) x.DockCol)
                b.Manager = Me
                Dim target As BarDockControl = If(b.DockStyle = BarDockStyle.Standalone, b.StandaloneBarDockControl, DockControls.FirstOrDefault(Function(d) d.Side = b.DockStyle))
                ' A bar whose side has no dock control is skipped, so a floating bar (DockStyle
                ' None) never appears here, whereas DevExpress shows it in its own window.
                If target Is Nothing Then Continue For
                Dim place = LinkPlace.Toolbar
                Dim s As ToolStrip
                If b Is MainMenu Then
                    s = New MenuStrip : place = LinkPlace.MainMenu
                ElseIf b Is StatusBar Then
                    s = New StatusStrip With {.SizingGrip = False} : place = LinkPlace.StatusBar
                Else
                    ' The grip is hidden and nothing handles dragging, so users cannot move or
                    ' float bars as they can in DevExpress.
                    s = New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
                End If
                s.Text = b.Text
                s.Visible = b.Visible
                AddLinks(s.Items, b.LinksPersistInfo, place)
                b.Strip = s
                target.AddStrip(s)
            Next
        End Sub
        Friend Shared Sub AddLinks(ByVal dest As ToolStripItemCollection, ByVal links As LinksInfo, ByVal place As LinkPlace)
            For Each l In links
                If l.Item Is Nothing Then Continue For
                If l.BeginGroup AndAlso dest.Count > 0 Then dest.Add(New ToolStripSeparator)
                dest.Add(l.Item.CreateView(l, place))
            Next
        End Sub
    End Class

    Public Class BarsCollection
        Inherits Collection(Of Bar)
        Public Sub AddRange(ByVal bars() As Bar)
            For Each b In bars
                Add(b)
            Next
        End Sub
    End Class
    ' Dock controls in the order the designer adds them: top, bottom, left, right; standalone ones keep their place.
    Public Class DockControlsCollection
        Inherits Collection(Of BarDockControl)
        Private Shared ReadOnly Sides() As BarDockStyle = {BarDockStyle.Top, BarDockStyle.Bottom, BarDockStyle.Left, BarDockStyle.Right}
        ''' <summary>
        ''' The side comes only from the order of adding (top, bottom, left, right, and right again
        ''' for a fifth or later one) and overwrites the control's Dock, whereas in DevExpress each
        ''' dock control's own Dock decides its side.
        ''' </summary>
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As BarDockControl)
            MyBase.InsertItem(index, item)
            If TypeOf item Is StandaloneBarDockControl Then Return
            Dim n = Me.Where(Function(d) Not TypeOf d Is StandaloneBarDockControl).Count() - 1
            item.Side = Sides(Math.Min(n, 3))
            item.Dock = CType([Enum].Parse(GetType(DockStyle), item.Side.ToString()), DockStyle)
            item.FitStrips()
        End Sub
    End Class
    Public Class BarItemsCollection
        Inherits Collection(Of BarItem)
        Private ReadOnly owner As BarManager
        Friend Sub New(ByVal owner As BarManager)
            Me.owner = owner
        End Sub
        Public Sub AddRange(ByVal items() As BarItem)
            For Each i In items
                Add(i)
            Next
        End Sub
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As BarItem)
            MyBase.InsertItem(index, item)
            item.Manager = owner
        End Sub
    End Class

    Public Class PopupMenu
        Inherits Component
        Implements ISupportInitialize
        Public Event Popup As EventHandler
        Private cms As ContextMenuStrip
        Public Property Manager As BarManager
        Public Property Name As String = ""
        Public ReadOnly Property LinksPersistInfo As New LinksInfo
        Public Sub New()
        End Sub
        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
        ''' <summary>
        ''' The menu is built on first show and then reused, so links added afterwards, even from
        ''' the Popup handler, are not shown; DevExpress shows the current links each time the menu
        ''' opens.
        ''' </summary>
        Private Function Menu() As ContextMenuStrip
            If cms Is Nothing Then
                cms = New ContextMenuStrip
                BarManager.AddLinks(cms.Items, LinksPersistInfo, LinkPlace.Menu)
                AddHandler cms.Opening, Sub(s, e) RaiseEvent Popup(Me, EventArgs.Empty)
            End If
            Return cms
        End Function
        Public Sub ShowPopup(ByVal screenPoint As Point)
            Menu().Show(screenPoint)
        End Sub
        Friend Sub ShowPopup(ByVal c As Control, ByVal p As Point)
            Menu().Show(c, p)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
