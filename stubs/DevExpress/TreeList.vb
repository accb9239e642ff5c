' Stands in for DevExpress (XtraTreeList): a tree of nodes with columns shown in a DataGridView, indented first column, in-place editors.
Imports System.Collections.ObjectModel
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraTreeList.Data
    Public Enum UnboundColumnType
        Bound
        [Integer]
        [Decimal]
        DateTime
        [String]
        [Boolean]
        [Object]
    End Enum
End Namespace

Namespace DevExpress.XtraTreeList.Columns
    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        ''' <summary>
        ''' AllowFocus is stored but nothing reads it, so any shown column can take the current
        ''' cell, unlike DevExpress, where a column with AllowFocus off cannot be focused.
        ''' </summary>
        Public Property AllowFocus As Boolean = True
        ''' <summary>
        ''' AllowMove is stored but nothing reads it, and header dragging is never set up, unlike
        ''' DevExpress, where AllowMove controls whether the user may drag a column header to a new
        ''' position.
        ''' </summary>
        Public Property AllowMove As Boolean = True
        Public Property AllowMoveToCustomizationForm As Boolean = True
        ''' <summary>
        ''' AllowSort is stored but nothing reads it, and every grid column is built NotSortable, so
        ''' a header click never sorts, unlike DevExpress, where AllowSort lets a header click sort
        ''' the nodes by that column.
        ''' </summary>
        Public Property AllowSort As Boolean = True
        Public Property ShowInCustomizationForm As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property FixedWidth As Boolean
    End Class

    Public Class TreeListColumn
        Friend Owner As TreeList
        Private cap As String = "", vi As Integer = -1, w As Integer = 50
        Public Property FieldName As String = ""
        Public Property Name As String = ""
        Public Property ColumnEdit As RepositoryItem
        Public Property UnboundType As Data.UnboundColumnType
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public ReadOnly Property Format As New Utils.FormatInfo
        Public ReadOnly Property AppearanceHeader As New Utils.AppearanceObject
        Public Property Caption As String
            Get
                Return cap
            End Get
            Set(ByVal value As String)
                cap = value : Changed()
            End Set
        End Property
        Public Property Width As Integer
            Get
                Return w
            End Get
            Set(ByVal value As Integer)
                w = value : Changed()
            End Set
        End Property
        Public Property VisibleIndex As Integer
            Get
                Return vi
            End Get
            Set(ByVal value As Integer)
                vi = value : Changed()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return vi >= 0
            End Get
            Set(ByVal value As Boolean)
                If value = Visible Then Return
                If Not value Then
                    vi = -1
                Else
                    vi = If(Owner Is Nothing, 0, Owner.Columns.Where(Function(c) c.Visible).Count())
                End If
                Changed()
            End Set
        End Property
        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.ColumnsChanged()
        End Sub
    End Class

    Public Class TreeListColumnCollection
        Inherits Collection(Of TreeListColumn)
        Private ReadOnly owner As TreeList
        Friend Sub New(ByVal owner As TreeList)
            Me.owner = owner
        End Sub
        Public Sub AddRange(ByVal cols() As TreeListColumn)
            For Each c In cols
                Items.Add(c) : c.Owner = owner
            Next
            owner.ColumnsChanged()
        End Sub
        Default Public Overloads ReadOnly Property Item(ByVal fieldName As String) As TreeListColumn
            Get
                For Each c In Me
                    If String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                For Each c In Me
                    If String.Equals(c.Name, fieldName, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Return Nothing
            End Get
        End Property
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As TreeListColumn)
            MyBase.InsertItem(index, item) : item.Owner = owner : owner.ColumnsChanged()
        End Sub
        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index) : owner.ColumnsChanged()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems() : owner.ColumnsChanged()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraTreeList.Nodes
    Public Class TreeListNode
        Friend ReadOnly Owner As TreeList
        Friend ReadOnly Values As New Dictionary(Of Object, Object)
        Private exp As Boolean
        Public Property Tag As Object
        Public Property StateImageIndex As Integer = -1
        Public ReadOnly Property Nodes As TreeListNodes
        Public ReadOnly Property ParentNode As TreeListNode
        Friend Sub New(ByVal owner As TreeList, ByVal parent As TreeListNode)
            Me.Owner = owner : ParentNode = parent
            Nodes = New TreeListNodes(owner, Me)
        End Sub
        Public ReadOnly Property TreeList As TreeList
            Get
                Return Owner
            End Get
        End Property
        Public ReadOnly Property Level As Integer
            Get
                Return If(ParentNode Is Nothing, 0, ParentNode.Level + 1)
            End Get
        End Property
        Public ReadOnly Property HasChildren As Boolean
            Get
                Return Nodes.Count > 0
            End Get
        End Property
        Public Property Expanded As Boolean
            Get
                Return exp
            End Get
            Set(ByVal value As Boolean)
                If exp = value Then Return
                exp = value
                If HasChildren Then Owner.StructureChanged()
            End Set
        End Property
        Public Sub ExpandAll()
            exp = True
            For Each n In Nodes
                n.ExpandAll()
            Next
            Owner.StructureChanged()
        End Sub
        Public Function GetValue(ByVal columnID As Object) As Object
            Dim k = Owner.ColumnKey(columnID)
            Return If(Values.ContainsKey(k), Values(k), Nothing)
        End Function
        Public Sub SetValue(ByVal columnID As Object, ByVal value As Object)
            Values(Owner.ColumnKey(columnID)) = value
            Owner.NodeValuesChanged(Me)
        End Sub
        Public Function GetDisplayText(ByVal columnID As Object) As String
            Dim k = Owner.ColumnKey(columnID), v = GetValue(columnID)
            Dim c = TryCast(k, TreeListColumn)
            If c Is Nothing Then Return If(v Is Nothing OrElse IsDBNull(v), "", v.ToString())
            If c.ColumnEdit IsNot Nothing Then Return c.ColumnEdit.GetDisplayText(v)
            Return c.Format.GetDisplayText(v)
        End Function
    End Class

    Public Class TreeListNodes
        Inherits Collection(Of TreeListNode)
        Private ReadOnly owner As TreeList
        Public ReadOnly Property ParentNode As TreeListNode
        Friend Sub New(ByVal owner As TreeList, ByVal parent As TreeListNode)
            Me.owner = owner : ParentNode = parent
        End Sub
        Public ReadOnly Property LastNode As TreeListNode
            Get
                Return If(Count = 0, Nothing, Me(Count - 1))
            End Get
        End Property
        Friend Sub AddQuiet(ByVal n As TreeListNode)
            Items.Add(n)
        End Sub
        Friend Sub MoveQuiet(ByVal n As TreeListNode, ByVal index As Integer)
            Items.Remove(n) : Items.Insert(Math.Max(0, Math.Min(index, Items.Count)), n)
        End Sub
        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim n = Me(index)
            MyBase.RemoveItem(index)
            owner.StructureChanged()
            owner.RaiseNodeChanged(n, NodeChangeTypeEnum.Remove)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            owner.StructureChanged()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraTreeList
    Public Enum HitInfoType
        None
        Empty
        Cell
        Button
        Column
        RowIndicator
    End Enum
    Public Enum NodeChangeTypeEnum
        Add
        Remove
        Expanded
        Collapsed
    End Enum

    Public Class TreeListHitInfo
        Public Property HitInfoType As HitInfoType = HitInfoType.None
        Public Property Node As TreeListNode
        Public Property Column As TreeListColumn
    End Class

    Public Class NodeEventArgs
        Inherits EventArgs
        Public ReadOnly Property Node As TreeListNode
        Public Sub New(ByVal node As TreeListNode)
            Me.Node = node
        End Sub
    End Class
    ''' <summary>
    ''' Only the new node is carried, unlike DevExpress, whose FocusedNodeChangedEventArgs also
    ''' exposes OldNode, the node that lost focus.
    ''' </summary>
    Public Class FocusedNodeChangedEventArgs
        Inherits NodeEventArgs
        Public Sub New(ByVal node As TreeListNode)
            MyBase.New(node)
        End Sub
    End Class
    Public Class CellValueChangedEventArgs
        Inherits NodeEventArgs
        Public ReadOnly Property Column As TreeListColumn
        Public ReadOnly Property Value As Object
        Public Sub New(ByVal node As TreeListNode, ByVal column As TreeListColumn, ByVal value As Object)
            MyBase.New(node) : Me.Column = column : Me.Value = value
        End Sub
    End Class
    ''' <summary>
    ''' No change type is carried: RaiseNodeChanged drops its NodeChangeTypeEnum argument, unlike
    ''' DevExpress, whose NodeChangedEventArgs exposes it as ChangeType, so handlers here cannot
    ''' tell an add from a remove.
    ''' </summary>
    Public Class NodeChangedEventArgs
        Inherits NodeEventArgs
        Public Sub New(ByVal node As TreeListNode)
            MyBase.New(node)
        End Sub
    End Class
    Public Delegate Sub FocusedNodeChangedEventHandler(ByVal sender As Object, ByVal e As FocusedNodeChangedEventArgs)
    Public Delegate Sub CellValueChangedEventHandler(ByVal sender As Object, ByVal e As CellValueChangedEventArgs)
    Public Delegate Sub NodeChangedEventHandler(ByVal sender As Object, ByVal e As NodeChangedEventArgs)

    Public Class TreeListOptionsView
        Friend Owner As TreeList
        Private ind As Boolean = True, root As Boolean = True, cols As Boolean = True
        Public Property ShowIndicator As Boolean
            Get
                Return ind
            End Get
            Set(ByVal value As Boolean)
                ind = value : Owner.ApplyOptions()
            End Set
        End Property
        Public Property ShowRoot As Boolean
            Get
                Return root
            End Get
            Set(ByVal value As Boolean)
                root = value : Owner.Invalidate()
            End Set
        End Property
        Public Property ShowColumns As Boolean
            Get
                Return cols
            End Get
            Set(ByVal value As Boolean)
                cols = value : Owner.ApplyOptions()
            End Set
        End Property
    End Class
    Public Class TreeListOptionsBehavior
        Public Property Editable As Boolean = True
        Public Property KeepSelectedOnClick As Boolean = True
    End Class
    Public Class TreeListOptionsSelection
        Friend Owner As TreeList
        Private ms As Boolean
        Public Property MultiSelect As Boolean
            Get
                Return ms
            End Get
            Set(ByVal value As Boolean)
                ms = value : Owner.ApplyOptions()
            End Set
        End Property
    End Class

    Public Class TreeListMultiSelection
        Implements IEnumerable
        Private ReadOnly owner As TreeList
        Friend Sub New(ByVal owner As TreeList)
            Me.owner = owner
        End Sub
        Private Function List() As List(Of TreeListNode)
            owner.EnsureRows()
            Dim l As New List(Of TreeListNode)
            For Each r As DataGridViewRow In owner.Rows
                If r.Selected AndAlso r.Index < owner.flat.Count Then l.Add(owner.flat(r.Index))
            Next
            Return l
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return List().Count
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As TreeListNode
            Get
                Return List()(index)
            End Get
        End Property
        Public Sub Clear()
            owner.ClearSelection()
        End Sub
        Public Sub Add(ByVal node As TreeListNode)
            Dim i = owner.RowOf(node)
            If i >= 0 Then owner.Rows(i).Selected = True
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List().GetEnumerator()
        End Function
    End Class

    Public Class TreeListViewInfo
        Private ReadOnly owner As TreeList
        Friend Sub New(ByVal owner As TreeList)
            Me.owner = owner
        End Sub
        Public Function GetColumnPanelHeight() As Integer
            Return If(owner.ColumnHeadersVisible, owner.ColumnHeadersHeight, 0)
        End Function
        Public ReadOnly Property TotalRowHeight As Integer
            Get
                Return owner.RowTemplate.Height
            End Get
        End Property
    End Class

    ' The grid shows the visible nodes, one row each, in tree order; cells hold display text and editing uses repository editors.
    Public Class TreeList
        Inherits DataGridView
        ''' <summary>
        ''' The control is a DataGridView, unlike the DevExpress TreeList, which is not, so grid
        ''' members such as Rows, CurrentCell and HitTest are reachable here but do not exist on the
        ''' real class.
        ''' </summary>
        Public Event FocusedNodeChanged As FocusedNodeChangedEventHandler
        Public Shadows Event CellValueChanged As CellValueChangedEventHandler
        Public Event NodeChanged As NodeChangedEventHandler
        Private ReadOnly cols As TreeListColumnCollection
        Private ReadOnly rootNodes As TreeListNodes
        Friend ReadOnly flat As New List(Of TreeListNode)
        Private lockCount As Integer, dirty As Boolean, colsDirty As Boolean, rebuilding As Boolean
        Private focusNode As TreeListNode
        Private editor As BaseEdit, editNode As TreeListNode, editCol As TreeListColumn
        Private downOnFocused As Boolean
        Private Const Indent As Integer = 16
        Public ReadOnly Property OptionsView As New TreeListOptionsView
        Public ReadOnly Property OptionsBehavior As New TreeListOptionsBehavior
        Public ReadOnly Property OptionsSelection As New TreeListOptionsSelection
        Public ReadOnly Property Selection As TreeListMultiSelection
        Public ReadOnly Property ViewInfo As TreeListViewInfo
        Public ReadOnly Property RepositoryItems As New List(Of RepositoryItem)
        Public Property StateImageList As Object

        Public Sub New()
            cols = New TreeListColumnCollection(Me)
            rootNodes = New TreeListNodes(Me, Nothing)
            Selection = New TreeListMultiSelection(Me)
            ViewInfo = New TreeListViewInfo(Me)
            OptionsView.Owner = Me : OptionsSelection.Owner = Me
            Me.ReadOnly = True
            AllowUserToAddRows = False : AllowUserToDeleteRows = False : AllowUserToResizeRows = False
            AutoGenerateColumns = False
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            EditMode = DataGridViewEditMode.EditProgrammatically
            BackgroundColor = SystemColors.Window
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            RowTemplate.Height = 20
            StandardTab = True
            ApplyOptions()
        End Sub

        Public Shadows ReadOnly Property Columns As TreeListColumnCollection
            Get
                Return cols
            End Get
        End Property
        Public ReadOnly Property Nodes As TreeListNodes
            Get
                Return rootNodes
            End Get
        End Property
        Public Property RowHeight As Integer
            Get
                Return RowTemplate.Height
            End Get
            Set(ByVal value As Integer)
                RowTemplate.Height = Math.Max(8, value) : StructureChanged()
            End Set
        End Property

        Friend Sub ApplyOptions()
            RowHeadersVisible = OptionsView.ShowIndicator
            ColumnHeadersVisible = OptionsView.ShowColumns
            MultiSelect = OptionsSelection.MultiSelect
        End Sub

        ' Resolves a column given as a column, an absolute index, a field name or a column name.
        Friend Function ColumnKey(ByVal id As Object) As Object
            If TypeOf id Is TreeListColumn Then Return id
            If TypeOf id Is Integer OrElse TypeOf id Is Short Then
                Dim i = CInt(id)
                Return If(i >= 0 AndAlso i < cols.Count, cols(i), CObj(i))
            End If
            Dim c = cols(Convert.ToString(id))
            Return If(c IsNot Nothing, c, CObj(Convert.ToString(id)))
        End Function

        Public Function AppendNode(ByVal nodeData As Object, ByVal parentNode As TreeListNode) As TreeListNode
            Dim n As New TreeListNode(Me, parentNode)
            Dim arr = TryCast(nodeData, Object())
            If arr IsNot Nothing Then
                For i = 0 To Math.Min(arr.Length, cols.Count) - 1
                    n.Values(cols(i)) = arr(i)
                Next
            End If
            Dim siblings = If(parentNode Is Nothing, rootNodes, parentNode.Nodes)
            Dim prev As TreeListNode = If(siblings.Count > 0, siblings(siblings.Count - 1), parentNode)
            siblings.AddQuiet(n)
            If lockCount > 0 OrElse dirty OrElse colsDirty Then
                StructureChanged()
            ElseIf IsShown(n) Then
                While prev IsNot Nothing AndAlso prev IsNot parentNode AndAlso prev.Expanded AndAlso prev.HasChildren
                    prev = prev.Nodes(prev.Nodes.Count - 1)
                End While
                Dim i = If(prev Is Nothing, 0, flat.IndexOf(prev) + 1)
                Dim r As New DataGridViewRow
                r.CreateCells(Me) : r.Height = RowTemplate.Height : FillRow(r, n)
                flat.Insert(i, n)
                MyBase.Rows.Insert(i, r)
                If parentNode IsNot Nothing Then InvalidateRow(flat.IndexOf(parentNode))
            ElseIf parentNode IsNot Nothing AndAlso flat.Contains(parentNode) Then
                InvalidateRow(flat.IndexOf(parentNode))
            End If
            RaiseNodeChanged(n, NodeChangeTypeEnum.Add)
            Return n
        End Function

        Private Function IsShown(ByVal n As TreeListNode) As Boolean
            Dim p = n.ParentNode
            While p IsNot Nothing
                If Not p.Expanded Then Return False
                p = p.ParentNode
            End While
            Return True
        End Function
        Public Sub ClearNodes()
            rootNodes.Clear()
        End Sub
        Public Sub BeginUnboundLoad()
            lockCount += 1
        End Sub
        Public Sub EndUnboundLoad()
            lockCount = Math.Max(0, lockCount - 1)
            If lockCount = 0 Then EnsureRows()
        End Sub
        Public Sub BeginUpdate()
            BeginUnboundLoad()
        End Sub
        Public Sub EndUpdate()
            EndUnboundLoad()
        End Sub
        Public Sub ExpandAll()
            For Each n In AllNodes()
                n.Expanded = True
            Next
        End Sub
        Public Sub SetNodeIndex(ByVal node As TreeListNode, ByVal index As Integer)
            Dim owner = If(node.ParentNode Is Nothing, rootNodes, node.ParentNode.Nodes)
            owner.MoveQuiet(node, index)
            StructureChanged()
        End Sub
        Public ReadOnly Property AllNodesCount As Integer
            Get
                Return AllNodes().Count
            End Get
        End Property
        Private Function AllNodes() As List(Of TreeListNode)
            Dim l As New List(Of TreeListNode)
            Dim walk As Action(Of TreeListNodes) = Sub(ns)
                                                       For Each n In ns
                                                           l.Add(n) : walk(n.Nodes)
                                                       Next
                                                   End Sub
            walk(rootNodes)
            Return l
        End Function

        Friend Sub RaiseNodeChanged(ByVal n As TreeListNode, ByVal t As NodeChangeTypeEnum)
            RaiseEvent NodeChanged(Me, New NodeChangedEventArgs(n))
        End Sub

        Friend Sub ColumnsChanged()
            colsDirty = True : StructureChanged()
        End Sub
        Friend Sub StructureChanged()
            dirty = True
            If lockCount = 0 Then EnsureRows()
        End Sub
        Friend Sub NodeValuesChanged(ByVal n As TreeListNode)
            If dirty Then Return
            Dim i = flat.IndexOf(n)
            If i >= 0 Then FillRow(Rows(i), n)
        End Sub

        Private Sub BuildGridColumns()
            colsDirty = False
            MyBase.Columns.Clear()
            Dim ordered = cols.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToList()
            For Each c In ordered
                Dim gc As New DataGridViewTextBoxColumn With {.HeaderText = c.Caption, .Tag = c, .SortMode = DataGridViewColumnSortMode.NotSortable, .MinimumWidth = 5}
                gc.FillWeight = Math.Max(1, c.Width)
                gc.Width = Math.Max(5, c.Width)
                If c.OptionsColumn.FixedWidth Then gc.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                If c.AppearanceHeader.TextOptions.HAlignment = Utils.HorzAlignment.Center Then gc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                MyBase.Columns.Add(gc)
            Next
        End Sub
        Private Sub FillRow(ByVal r As DataGridViewRow, ByVal n As TreeListNode)
            For i = 0 To r.Cells.Count - 1
                r.Cells(i).Value = n.GetDisplayText(MyBase.Columns(i).Tag)
            Next
        End Sub

        ' Rebuilds the rows from the visible nodes, keeping the focusNode node where it can.
        Friend Sub EnsureRows()
            If Not dirty OrElse rebuilding Then Return
            rebuilding = True
            Try
                CloseEditor()
                If colsDirty Then BuildGridColumns()
                Dim oldIndex = flat.IndexOf(focusNode)
                dirty = False
                flat.Clear()
                Dim walk As Action(Of TreeListNodes) = Sub(ns)
                                                           For Each n In ns
                                                               flat.Add(n)
                                                               If n.Expanded Then walk(n.Nodes)
                                                           Next
                                                       End Sub
                walk(rootNodes)
                MyBase.Rows.Clear()
                If MyBase.Columns.Count > 0 AndAlso flat.Count > 0 Then
                    Dim rows(flat.Count - 1) As DataGridViewRow
                    For i = 0 To flat.Count - 1
                        rows(i) = New DataGridViewRow
                        rows(i).CreateCells(Me)
                        rows(i).Height = RowTemplate.Height
                        FillRow(rows(i), flat(i))
                    Next
                    MyBase.Rows.AddRange(rows)
                End If
                Dim target = focusNode
                If target Is Nothing OrElse Not flat.Contains(target) Then
                    target = If(flat.Count = 0, Nothing, flat(Math.Max(0, Math.Min(If(oldIndex < 0, 0, oldIndex), flat.Count - 1))))
                End If
                MoveCurrent(target)
            Finally
                rebuilding = False
            End Try
            SetFocused(target:=CurrentNode())
        End Sub

        Friend Function RowOf(ByVal n As TreeListNode) As Integer
            EnsureRows()
            Return flat.IndexOf(n)
        End Function
        Private Function CurrentNode() As TreeListNode
            If CurrentCell Is Nothing OrElse CurrentCell.RowIndex < 0 OrElse CurrentCell.RowIndex >= flat.Count Then Return Nothing
            Return flat(CurrentCell.RowIndex)
        End Function
        Private Sub MoveCurrent(ByVal n As TreeListNode)
            Dim i = flat.IndexOf(n)
            If i < 0 OrElse MyBase.Columns.Count = 0 Then
                CurrentCell = Nothing
            Else
                Dim ci = If(CurrentCell IsNot Nothing, CurrentCell.ColumnIndex, 0)
                CurrentCell = Rows(i).Cells(Math.Min(ci, MyBase.Columns.Count - 1))
                If Not MultiSelect Then Rows(i).Selected = True
            End If
        End Sub
        Private Sub SetFocused(ByVal target As TreeListNode)
            If target Is focusNode Then Return
            focusNode = target
            RaiseEvent FocusedNodeChanged(Me, New FocusedNodeChangedEventArgs(target))
        End Sub

        Public Property FocusedNode As TreeListNode
            Get
                EnsureRows()
                Return focusNode
            End Get
            Set(ByVal value As TreeListNode)
                EnsureRows()
                If value IsNot Nothing AndAlso Not flat.Contains(value) Then
                    Dim p = value.ParentNode
                    While p IsNot Nothing
                        p.Expanded = True : p = p.ParentNode
                    End While
                    EnsureRows()
                End If
                rebuilding = True
                Try
                    If MultiSelect Then ClearSelection()
                    MoveCurrent(value)
                Finally
                    rebuilding = False
                End Try
                SetFocused(value)
            End Set
        End Property
        Public Sub SetFocusedNode(ByVal node As TreeListNode)
            FocusedNode = node
        End Sub
        Public ReadOnly Property FocusedColumn As TreeListColumn
            Get
                Return If(CurrentCell Is Nothing, Nothing, CType(MyBase.Columns(CurrentCell.ColumnIndex).Tag, TreeListColumn))
            End Get
        End Property

        Protected Overrides Sub OnCurrentCellChanged(ByVal e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            If rebuilding Then Return
            Dim n = CurrentNode()
            If n Is Nothing AndAlso flat.Contains(focusNode) Then Return
            SetFocused(n)
        End Sub

        Public Function CalcHitInfo(ByVal pt As Point) As TreeListHitInfo
            EnsureRows()
            Dim h As New TreeListHitInfo
            Dim t = HitTest(pt.X, pt.Y)
            Select Case t.Type
                Case DataGridViewHitTestType.Cell
                    If t.RowIndex >= 0 AndAlso t.RowIndex < flat.Count Then
                        h.Node = flat(t.RowIndex)
                        h.Column = CType(MyBase.Columns(t.ColumnIndex).Tag, TreeListColumn)
                        h.HitInfoType = If(InGlyph(t.RowIndex, t.ColumnIndex, pt.X), HitInfoType.Button, HitInfoType.Cell)
                    End If
                Case DataGridViewHitTestType.ColumnHeader
                    h.HitInfoType = HitInfoType.Column
                    h.Column = CType(MyBase.Columns(t.ColumnIndex).Tag, TreeListColumn)
                Case DataGridViewHitTestType.RowHeader
                    h.HitInfoType = HitInfoType.RowIndicator
                    If t.RowIndex >= 0 AndAlso t.RowIndex < flat.Count Then h.Node = flat(t.RowIndex)
                Case Else
                    h.HitInfoType = HitInfoType.Empty
            End Select
            Return h
        End Function

        ' Left edge of the text in the tree column: root glyph space, one indent per level, state image.
        Private Function TreeX(ByVal n As TreeListNode) As Integer
            Return 2 + (n.Level + If(OptionsView.ShowRoot, 1, 0)) * Indent
        End Function
        Private Function IsTreeColumn(ByVal colIndex As Integer) As Boolean
            Return colIndex >= 0 AndAlso MyBase.Columns(colIndex).DisplayIndex = 0
        End Function
        Private Function InGlyph(ByVal row As Integer, ByVal col As Integer, ByVal x As Integer) As Boolean
            If Not IsTreeColumn(col) OrElse Not flat(row).HasChildren Then Return False
            Dim r = GetCellDisplayRectangle(col, row, False)
            Dim gx = r.X + TreeX(flat(row)) - Indent
            Return x >= gx AndAlso x < gx + Indent
        End Function

        Protected Overrides Sub OnCellPainting(ByVal e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            If e.RowIndex < 0 OrElse e.RowIndex >= flat.Count OrElse Not IsTreeColumn(e.ColumnIndex) Then Return
            Dim n = flat(e.RowIndex), g = e.Graphics, b = e.CellBounds
            Dim sel = (e.State And DataGridViewElementStates.Selected) <> 0
            Using bg As New SolidBrush(If(sel, e.CellStyle.SelectionBackColor, e.CellStyle.BackColor))
                g.FillRectangle(bg, b)
            End Using
            g.DrawLine(SystemPens.ControlLight, b.Left, b.Bottom - 1, b.Right, b.Bottom - 1)
            g.DrawLine(SystemPens.ControlLight, b.Right - 1, b.Top, b.Right - 1, b.Bottom)
            Dim x = b.X + TreeX(n)
            If n.HasChildren Then
                Dim gr As New Rectangle(x - Indent + 3, b.Y + (b.Height - 9) \ 2, 9, 9)
                g.FillRectangle(SystemBrushes.Window, gr)
                g.DrawRectangle(SystemPens.ControlDark, gr)
                g.DrawLine(SystemPens.ControlText, gr.X + 2, gr.Y + 4, gr.Right - 2, gr.Y + 4)
                If Not n.Expanded Then g.DrawLine(SystemPens.ControlText, gr.X + 4, gr.Y + 2, gr.X + 4, gr.Bottom - 2)
            End If
            Dim il = TryCast(StateImageList, ImageList)
            If il IsNot Nothing AndAlso n.StateImageIndex >= 0 AndAlso n.StateImageIndex < il.Images.Count Then
                g.DrawImage(il.Images(n.StateImageIndex), x, b.Y + (b.Height - il.ImageSize.Height) \ 2, il.ImageSize.Width, il.ImageSize.Height)
                x += il.ImageSize.Width + 2
            End If
            TextRenderer.DrawText(g, Convert.ToString(e.Value), e.CellStyle.Font, New Rectangle(x, b.Y, Math.Max(0, b.Right - x), b.Height), If(sel, e.CellStyle.SelectionForeColor, e.CellStyle.ForeColor), TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
            e.Handled = True
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Dim t = HitTest(e.X, e.Y)
            downOnFocused = t.Type = DataGridViewHitTestType.Cell AndAlso t.RowIndex >= 0 AndAlso t.RowIndex < flat.Count AndAlso flat(t.RowIndex) Is focusNode
            If e.Button = MouseButtons.Left AndAlso t.Type = DataGridViewHitTestType.Cell AndAlso t.RowIndex < flat.Count AndAlso InGlyph(t.RowIndex, t.ColumnIndex, e.X) Then
                Dim n = flat(t.RowIndex)
                n.Expanded = Not n.Expanded
                downOnFocused = False
            End If
            MyBase.OnMouseDown(e)
        End Sub
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim t = HitTest(e.X, e.Y)
            If downOnFocused AndAlso e.Button = MouseButtons.Left AndAlso t.Type = DataGridViewHitTestType.Cell AndAlso CurrentCell IsNot Nothing AndAlso t.ColumnIndex = CurrentCell.ColumnIndex Then ShowEditor()
        End Sub
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            If e.KeyCode = Keys.F2 Then
                ShowEditor()
            ElseIf focusNode IsNot Nothing AndAlso focusNode.HasChildren AndAlso (e.KeyCode = Keys.Right OrElse e.KeyCode = Keys.Left OrElse e.KeyCode = Keys.Add OrElse e.KeyCode = Keys.Subtract) Then
                focusNode.Expanded = (e.KeyCode = Keys.Right OrElse e.KeyCode = Keys.Add)
                e.Handled = True
            End If
        End Sub

        Private Function CanEdit(ByVal c As TreeListColumn) As Boolean
            Return c IsNot Nothing AndAlso OptionsBehavior.Editable AndAlso c.OptionsColumn.AllowEdit AndAlso Not c.OptionsColumn.ReadOnly
        End Function

        ' Opens the column's repository editor over the focusNode cell.
        Public Sub ShowEditor()
            EnsureRows()
            CloseEditor()
            If focusNode Is Nothing OrElse CurrentCell Is Nothing Then Return
            Dim c = FocusedColumn
            If Not CanEdit(c) Then Return
            Dim ri = flat.IndexOf(focusNode)
            Dim repo = If(c.ColumnEdit, New RepositoryItemTextEdit)
            editNode = focusNode : editCol = c
            editor = repo.CreateEditor()
            editor.EditValue = focusNode.GetValue(c)
            Dim r = GetCellDisplayRectangle(CurrentCell.ColumnIndex, ri, False)
            If IsTreeColumn(CurrentCell.ColumnIndex) Then
                Dim dx = TreeX(focusNode) - 2
                r.X += dx : r.Width -= dx
            End If
            editor.Bounds = r
            AddHandler editor.KeyDown, Sub(s, ke)
                                           If ke.KeyCode = Keys.Enter Then CloseEditor() : Focus() : ke.Handled = True
                                           If ke.KeyCode = Keys.Escape Then editNode = Nothing : CloseEditor() : Focus() : ke.Handled = True
                                       End Sub
            AddHandler editor.Leave, Sub(s, le) CloseEditor()
            Controls.Add(editor)
            editor.BringToFront()
            editor.Focus()
        End Sub
        ' Closes the open editor, storing its value and raising CellValueChanged when it changed.
        Public Sub CloseEditor()
            If editor Is Nothing Then Return
            Dim ed = editor, n = editNode, c = editCol
            editor = Nothing
            If n IsNot Nothing Then
                Dim v = ed.EditValue, old = n.GetValue(c)
                If Not Object.Equals(Convert.ToString(v), Convert.ToString(old)) Then
                    n.SetValue(c, v)
                    RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(n, c, v))
                End If
            End If
            Controls.Remove(ed)
            ed.Dispose()
        End Sub
    End Class

End Namespace
