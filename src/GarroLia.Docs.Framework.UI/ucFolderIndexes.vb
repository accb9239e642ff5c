Imports GarroLia.Docs.Framework.Business
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports GarroLia.Docs.Framework.Core

''' <summary>
''' Holds one cabinet ID and one folder ID: the index names are loaded once for the cabinet, and the
''' values are refilled each time the folder changes.
''' </summary>
Public Class ucFolderIndexes
    Private CabinetID As Integer
    Private FolderID As Integer

    ''' <summary>
    ''' Blanks only the value column. The name nodes and their IndexID tags stay in place, so a
    ''' later DisplayIndexValues can fill them again. Any exception is swallowed without a message.
    ''' </summary>
    Public Sub ClearItems()
        Try
            tlstIndexes.BeginUnboundLoad()
            Dim oNode As TreeListNode
            For Each oNode In tlstIndexes.Nodes
                oNode.SetValue("tcolValue", "")
            Next
            tlstIndexes.EndUnboundLoad()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends one top-level node per index row without clearing the existing nodes. Each node's
    ''' Tag keeps the row's IndexID, which DisplayIndexValues needs to find that index's value
    ''' column.
    ''' </summary>
    Public Sub LoadIndexNames()
        Try
            Dim oNode As TreeListNode = Nothing
            Dim oParentNode As TreeListNode = Nothing
            Dim dt As New DataTable
            Dim cabins As New busCabinets
            ' CabinetIDProperty must already be set. The constructor sets it before the Load event
            ' runs this method.
            cabins.GetCabinetIndexNames(CabinetIDProperty, dt)
            tlstIndexes.BeginUnboundLoad()
            Dim row As DataRow
            For Each row In dt.Rows
                ' oParentNode is never assigned, so every node is a root and the list stays flat.
                oNode = tlstIndexes.AppendNode(Nothing, oParentNode)
                oNode.SetValue("tcolName", row.Item("Name").ToString.Trim)
                oNode.Tag = CInt(row.Item("IndexID"))
            Next
            tlstIndexes.EndUnboundLoad()
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Public Sub New(ByVal CabinetID As Integer)
        InitializeComponent()
        Me.CabinetIDProperty = CabinetID
    End Sub

    Private Sub ucFolderIndexes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadIndexNames()
    End Sub

    ''' <summary>
    ''' Remembers the folder for later refreshes and edits, then fills the value column.
    ''' </summary>
    Public Sub GetFolderData(ByVal FolderID As Integer)
        Me.FolderID = FolderID
        DisplayIndexValues()
    End Sub

    ''' <summary>
    ''' Re-reads the values for the folder already remembered.
    ''' </summary>
    Public Sub GetFolderData()
        DisplayIndexValues()
    End Sub

    Public Property CabinetIDProperty() As Integer
        Get
            Return Me.CabinetID
        End Get
        Set(ByVal Value As Integer)
            Me.CabinetID = Value
        End Set
    End Property

    Private Sub DisplayIndexValues()
        Try
            Dim fol As New busFolders()
            Dim dt As New DataTable
            fol.GetFolder(CabinetIDProperty, FolderID, dt)
            ' If no folder row comes back, the existing values stay on screen unchanged.
            If dt.Rows.Count > 0 Then
                Dim oNode As TreeListNode
                For Each oNode In tlstIndexes.Nodes
                    ' Builds the column name from the node's tag. For example, Tag 3 reads column
                    ' "IndexID3" of the first folder row. If that column is missing, the exception
                    ' skips the remaining nodes.
                    oNode.SetValue("tcolValue", dt.Rows(0)("IndexID" & CType(oNode.Tag, String)).ToString.Trim)
                Next
            End If
        Catch ex As Exception
            ' The values shown are blanked, so none of them is taken for this folder's.
            ClearItems()
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Raised only after the edit dialog returns OK, so the host can refresh its own view of that
    ''' folder.
    ''' </summary>
    Public Event RefreshFolderIndexes(ByVal FolderID As Integer)

    Private Sub barbtnEditIndexes_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnEditIndexes.ItemClick
        ' FolderID stays 0 until GetFolderData(FolderID) has been called.
        If FolderID = 0 Then
            XtraMessageBox.Show("No folder selected to edit.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        EditFolderIndexes()
    End Sub

    Private Sub EditFolderIndexes()
        Try
            Dim fold As New frmAddEditFolder(Me.CabinetIDProperty, True)
            fold.FolderIDProperty = Me.FolderID
            ' Cancelling the dialog leaves both the panel and the host untouched.
            If fold.ShowDialog() = Windows.Forms.DialogResult.OK Then
                DisplayIndexValues()
                RaiseEvent RefreshFolderIndexes(Me.FolderID)
            End If
            fold.Dispose()
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub BarButtonItem2_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
    End Sub

    Private Sub tlstIndexes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tlstIndexes.KeyDown
        If e.KeyCode = Windows.Forms.Keys.F2 Then
            barbtnEditIndexes_ItemClick(sender, Nothing)
        End If
    End Sub

    Private Sub tlstIndexes_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tlstIndexes.MouseDown
        Try
            Dim tl As TreeList = CType(sender, TreeList)
            Dim tlhi As TreeListHitInfo = tl.CalcHitInfo(New Point(e.X, e.Y))
            If Not tlhi.HitInfoType = HitInfoType.Cell Then Exit Sub
            ' Right-clicking a cell without Ctrl, while at most one row is selected, makes the
            ' clicked node the focused and only selected node. Clicks outside cells are ignored.
            If Not (Control.ModifierKeys = Keys.Control) And e.Button = Windows.Forms.MouseButtons.Right And Me.tlstIndexes.Selection.Count <= 1 Then
                Me.tlstIndexes.Selection.Clear()
                tl.SetFocusedNode(tlhi.Node)
                Me.tlstIndexes.FocusedNode = tlhi.Node
                Me.tlstIndexes.Selection.Add(tlhi.Node)
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
