' Shows one folder's documents as a tree and carries out document commands against the focused
' row. GetFolderDocs records the cabinet and folder, and AddDocs fills the tree recursively,
' storing a Document in each node's Tag. The preview, the double-click handler and RunCommand all
' read that Tag back. ClearItems sets FolderID to -1, which blocks commands and reloads until a
' folder is loaded again. After a change, a command calls Reload, which rebuilds the whole tree.
Imports GarroLia.Docs.Framework.Core
Imports GarroLia.Docs.Framework.Core.CommonClasses
Imports GarroLia.Docs.Framework.Business
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

''' <summary>
''' The documents of the selected folder, attachments under their document, with the preview beside
''' them. Its toolbar opens the document forms (import, scan, sub folder, rename, properties) and
''' runs open, check out, check in, undo check-out and delete; each refreshes the list. When
''' PickOnly is set (Save It), a double-click picks the document instead of opening it.
''' </summary>
Public Class frmDocuments
    Inherits XtraForm

    ''' <summary>
    ''' Raised only in pick mode. DocumentID is 0 when no row is focused.
    ''' </summary>
    Public Event DocumentDoubleClicked(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal DocumentID As Integer)

    Public WithEvents tlstDocuments As New TreeList
    Public SCCMain As New SplitContainerControl
    Public IPreview As New frmPreview
    Friend tsDocuments As New ToolStrip
    Friend WithEvents tsbPreview As New ToolStripButton("Preview") With {.CheckOnClick = True, .Name = "tsbPreview"}

    Private CabinetID As Integer
    Private FolderID As Integer
    Private PickOnly As Boolean

    Public Sub New(ByVal CabinetID As Integer, ByVal PickOnly As Boolean, ByVal HidePreview As Boolean)
        Me.CabinetID = CabinetID
        Me.PickOnly = PickOnly
        Me.Text = "Documents"
        For Each col As String In New String() {"Name", "Size", "Created On", "Created By", "Checked Out"}
            Dim c As New Columns.TreeListColumn
            c.Caption = col
            ' Field names drop the spaces from the caption. For example, "Created On" becomes
            ' "tcolCreatedOn", the key AddDocs uses in SetValue.
            c.FieldName = "tcol" & col.Replace(" ", "")
            c.Visible = True
            c.VisibleIndex = tlstDocuments.Columns.Count
            tlstDocuments.Columns.Add(c)
        Next
        tlstDocuments.OptionsBehavior.Editable = False
        tlstDocuments.Dock = DockStyle.Fill
        SCCMain.Dock = DockStyle.Fill
        SCCMain.Panel1.Controls.Add(tlstDocuments)
        ' Made a child control so it can live in the split's second panel; Show is still needed to
        ' make it visible.
        IPreview.TopLevel = False
        IPreview.FormBorderStyle = FormBorderStyle.None
        IPreview.Dock = DockStyle.Fill
        SCCMain.Panel2.Controls.Add(IPreview)
        IPreview.Show()
        ' The preview starts hidden when the caller asks for that or when the shared
        ' PreviewEnabled setting is off.
        If HidePreview OrElse Not SharedItems.PreviewEnabled Then SCCMain.PanelVisibility = SplitPanelVisibility.Panel1
        For Each item As String In New String() {"Open", "Import", "Scan", "New Sub Folder", "Rename", "Properties", "Check Out", "Check In", "Undo Check Out", "Delete", "Refresh"}
            Dim button As ToolStripItem = tsDocuments.Items.Add(item)
            button.Name = "tsb" & item.Replace(" ", "")
            ' The button text itself is the command, so these strings must match the Case labels
            ' in RunCommand exactly. The names drop the spaces, for example "tsbUndoCheckOut".
            AddHandler button.Click, Sub() RunCommand(item)
        Next
        ' Starts checked only when the preview panel is showing, which keeps the button and the
        ' panel in step.
        tsbPreview.Checked = SCCMain.PanelVisibility <> SplitPanelVisibility.Panel1
        tsDocuments.Items.Add(tsbPreview)
        ' Pick mode hides the whole toolbar, leaving double-click as the only action.
        tsDocuments.Visible = Not PickOnly
        Me.Controls.Add(SCCMain)
        Me.Controls.Add(tsDocuments)
    End Sub

    Public Sub ClearItems()
        tlstDocuments.ClearNodes()
        ' -1 makes RunCommand refuse and Reload do nothing until GetFolderDocs runs again.
        FolderID = -1
    End Sub

    ''' <summary>Lists the folder's documents at AttachedToID, each with its attachments beneath it; -1 lists from the top.</summary>
    Public Sub GetFolderDocs(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal AttachedToID As Integer)
        Me.CabinetID = CabinetID
        Me.FolderID = FolderID
        tlstDocuments.BeginUnboundLoad()
        tlstDocuments.ClearNodes()
        ' Both -1 and 0 start at AttachedToID 0, the top level.
        AddDocs(Math.Max(AttachedToID, 0), Nothing)
        tlstDocuments.EndUnboundLoad()
        tlstDocuments.ExpandAll()
    End Sub

    Private Sub AddDocs(ByVal AttachedToID As Integer, ByVal ParentNode As TreeListNode)
        Dim busDocs As New busDocuments
        Dim busOthers As New busOther
        Dim dt As New DataTable
        ' One query per call. AddDocs runs again for each row, so a tree of n documents costs n+1
        ' queries.
        busDocs.GetDocumentRecords(CabinetID, FolderID, AttachedToID, dt)
        For Each dr As DataRow In dt.Rows
            Dim doc As New Document
            doc.CabinetID = CabinetID
            doc.FolderID = FolderID
            doc.DocumentID = CInt(dr("DocumentID"))
            doc.Name = dr("Name").ToString.Trim
            doc.Extension = dr("Extension").ToString.Trim
            doc.Type = CType(dr("Type"), Document.enumDocumentType)
            doc.CheckedOut = CBool(dr("CheckedOut"))
            doc.CheckedOutByUserID = CInt(dr("CheckedOutBy"))
            doc.AttachedToID = AttachedToID
            Dim node As TreeListNode = tlstDocuments.AppendNode(Nothing, ParentNode)
            node.SetValue("tcolName", doc.Name)
            ' Sub-folder rows show no size; documents format FileSize through busOther.
            node.SetValue("tcolSize", If(doc.Type = Document.enumDocumentType.Folder, String.Empty, busOthers.GetFileSizeString(CDbl(dr("FileSize")))))
            ' Shown as month-day-year with dashes.
            node.SetValue("tcolCreatedOn", CDate(dr("CreatedOn")).ToString("MM-dd-yyyy"))
            node.SetValue("tcolCreatedBy", dr("CreatedUserName").ToString.Trim)
            node.SetValue("tcolCheckedOut", If(doc.CheckedOut, "Yes", String.Empty))
            node.Tag = doc
            ' Recurses with this document's id as the parent, so attachments nest under it to any
            ' depth.
            AddDocs(doc.DocumentID, node)
        Next
    End Sub

    ''' <summary>
    ''' Throws when nothing is focused; RunCommand turns that exception into a message box.
    ''' </summary>
    Public Function GetSelectedDocumentInfo() As Document
        If tlstDocuments.FocusedNode IsNot Nothing Then
            Return CType(tlstDocuments.FocusedNode.Tag, Document)
        End If
        Throw New Exception("No document selected.")
    End Function

    ''' <summary>The selected document's id, or 0 when none is selected.</summary>
    Private Function SelectedID() As Integer
        ' Checked first, so callers get 0 instead of the exception from GetSelectedDocumentInfo.
        If tlstDocuments.FocusedNode Is Nothing Then Return 0
        Return GetSelectedDocumentInfo.DocumentID
    End Function

    Private Sub Reload()
        If FolderID > 0 Then GetFolderDocs(CabinetID, FolderID, -1)
    End Sub

    Private Sub tlstDocuments_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles tlstDocuments.DoubleClick
        If PickOnly Then
            RaiseEvent DocumentDoubleClicked(CabinetID, FolderID, SelectedID)
        ElseIf SelectedID() > 0 AndAlso GetSelectedDocumentInfo.Type = Document.enumDocumentType.eDocument Then
            RunCommand("Open")
        End If
    End Sub

    Private Sub tlstDocuments_FocusedNodeChanged(ByVal sender As Object, ByVal e As FocusedNodeChangedEventArgs) Handles tlstDocuments.FocusedNodeChanged
        Try
            ' Skips loading when the preview panel is hidden. Any error while fetching the preview
            ' copy is swallowed, so changing focus never shows a message.
            If SCCMain.PanelVisibility <> SplitPanelVisibility.Panel1 AndAlso e.Node IsNot Nothing Then
                Dim doc As Document = CType(e.Node.Tag, Document)
                If doc.Type = Document.enumDocumentType.eDocument Then IPreview.PreViewDoc(New busDocuments().GetDocument(doc, busDocuments.GetDocumentType.Preview))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tsbPreview_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tsbPreview.CheckedChanged
        ' Writes the shared setting, so frmDocuments forms built later start with the same preview
        ' state.
        SharedItems.PreviewEnabled = tsbPreview.Checked
        SCCMain.PanelVisibility = If(tsbPreview.Checked, SplitPanelVisibility.Both, SplitPanelVisibility.Panel1)
    End Sub

    Private Sub RunCommand(ByVal Command As String)
        Try
            ' Every command, Refresh included, needs a loaded folder.
            If FolderID <= 0 Then Throw New Exception("Please select a folder first.")
            Dim busDocs As New busDocuments
            Select Case Command
                Case "Import"
                    ' Passes the focused document's id, or 0, and reloads each time the import
                    ' form reports an item filed.
                    Dim frm As New frmDocumentImport(New String() {}, CabinetID, FolderID, True, SelectedID)
                    AddHandler frm.LastItemFiled, Sub(c, f, d) Reload()
                    frm.ShowDialog()
                Case "Scan"
                    Dim frm As New frmScan(CabinetID, FolderID, SelectedID)
                    AddHandler frm.NewDocCreated, Sub(d) Reload()
                    frm.ShowDialog()
                Case "New Sub Folder"
                    ' A focused row lends its id and name to the new sub folder. With no focused
                    ' row, 0 and an empty name are passed.
                    Dim frm As New frmAddSubFolder(CabinetID, FolderID, SelectedID, If(SelectedID() > 0, GetSelectedDocumentInfo.Name, String.Empty))
                    If frm.ShowDialog = DialogResult.OK Then Reload()
                Case "Refresh"
                    Reload()
                Case Else
                    Dim doc As Document = GetSelectedDocumentInfo()
                    ' Check In and Undo Check Out are refused unless this user holds the
                    ' check-out. For example, a document checked out by user 5 is refused for user
                    ' 7.
                    If (Command = "Check In" OrElse Command = "Undo Check Out") AndAlso Not (doc.CheckedOut AndAlso doc.CheckedOutByUserID = SharedItems.UserID) Then Throw New Exception("The document is not checked out to you.")
                    Select Case Command
                        Case "Open"
                            ' The working copy of a document checked out to this user, which Check In sends back.
                            Dim localCopy As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "GarroLiaDocs", "C" & doc.CabinetID & "D" & doc.DocumentID & "." & doc.Extension)
                            ' Opens the local working copy only when this user holds the check-out
                            ' and that file exists. Otherwise it opens the path GetDocument
                            ' returns for a View copy, using the program associated with the file.
                            Process.Start(If(doc.CheckedOut AndAlso doc.CheckedOutByUserID = SharedItems.UserID AndAlso IO.File.Exists(localCopy), localCopy, busDocs.GetDocument(doc, busDocuments.GetDocumentType.View)))
                        Case "Rename"
                            Dim frm As New frmEditRecord
                            frm.DocumentInformation = doc
                            If frm.ShowDialog = DialogResult.OK Then Reload()
                        Case "Properties"
                            Call New frmDocProperties(doc).ShowDialog()
                        Case "Check Out"
                            busDocs.CheckOutDocument(doc)
                            ' Reloaded before the file opens, so the list already shows the
                            ' document as checked out.
                            Reload()
                            Process.Start(busDocs.GetDocument(doc, busDocuments.GetDocumentType.CheckOut))
                        Case "Check In"
                            busDocs.CheckInDocument(doc)
                            Reload()
                        Case "Undo Check Out"
                            busDocs.UndoCheckDocument(doc)
                            Reload()
                        Case "Delete"
                            ' Asks first; No leaves the document and the list untouched.
                            If XtraMessageBox.Show("Delete """ & doc.Name & """ and its file?", SharedItems.MsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                busDocs.DeleteDocument(doc)
                                Reload()
                            End If
                    End Select
            End Select
        Catch ex As Exception
            ' Every failure, including the folder and check-out checks above, ends as an
            ' information message.
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

End Class
