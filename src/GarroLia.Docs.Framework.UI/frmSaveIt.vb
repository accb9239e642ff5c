Imports System.IO
Imports DevExpress.XtraEditors
Imports GarroLia.Docs.Framework.Business
Imports GarroLia.Docs.Framework.Core
Imports GarroLia.Docs.Framework.Core.CommonClasses


Partial Public Class frmSaveIt
    ''' <summary>
    ''' Folder tree hosted in PanelControl1. It is created on the first cabinet change and reused
    ''' afterwards. Its GetFolderID gives the target folder for import, where 0 means no folder is
    ''' picked, and its OpenFolder event drives IFolders_OpenFolder.
    ''' </summary>
    Private WithEvents IFolders As ucFolderList
    ''' <summary>
    ''' Document list form embedded in PanelControl1, used only when filing as an attachment. It
    ''' stays Nothing until the first folder is chosen in that mode, which is why callers check for
    ''' Nothing and IsDisposed.
    ''' </summary>
    Private WithEvents IDocuments As frmDocuments
    ''' <summary>
    ''' Set by the constructor when the path is a temporary "~" file, so that Load closes the form
    ''' before any data is queried.
    ''' </summary>
    Private InvalidfileSoClose As Boolean

#Region "Passed in Properites"
    ''' <summary>
    ''' The container is set first because its EditValueChanged reloads the cabinet list and resets
    ''' it to the first row; setting the cabinet earlier would be overwritten. The cabinet change
    ''' then creates or switches IFolders before the folder is set. Any failure is swallowed, which
    ''' can leave only part of the selection applied.
    ''' </summary>
    Public Sub SetInfo(ByVal CabinetID As Integer, ByVal FolderID As Integer)
        Dim objCabinets As busCabinets
        Try
            objCabinets = New busCabinets
            lupContainers.EditValue = objCabinets.GetCabinetInfo(CabinetID).ContainerID
            lupCabinets.EditValue = CabinetID
            IFolders.SetFolderByID = FolderID
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Queues another file. Temporary files are skipped: an extension containing "~" (for example
    ''' "a.do~") or a name starting with "~" (for example "~a.docx"). Paths are stored trimmed and
    ''' compared trimmed and case-insensitively, so " C:\A.doc" and "c:\a.DOC" count as the same
    ''' file. The new item is not selected.
    ''' </summary>
    Public Sub AddNewItem(ByVal FilePath As String)
        Try
            Dim Exists As Boolean = False
            If Path.GetExtension(FilePath.Trim).ToLower.Contains("~") Then
                Exists = True
                Exit Sub
            Else
                If Path.GetFileName(FilePath.Trim).Trim.ToLower.StartsWith("~") Then
                    Exists = True
                    Exit Sub
                End If
            End If
            For I As Integer = cmbFiles2File.Properties.Items.Count - 1 To 0 Step -1
                If cmbFiles2File.Properties.Items(I).ToString.Trim.ToLower = FilePath.Trim.ToLower Then
                    Exists = True
                    Exit For
                End If
            Next
            If Not Exists Then
                cmbFiles2File.Properties.Items.Add(FilePath.Trim)
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region


#Region "Form Methods/Events"
    ''' <summary>
    ''' The dialog is kept topmost only while it is active, so it stops covering other windows once
    ''' the user switches away.
    ''' </summary>
    Private Sub frmSaveIt_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.TopMost = True
    End Sub
    Private Sub frmSaveIt_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.TopMost = False
    End Sub
    ''' <summary>
    ''' A flagged temporary file closes the form here, before any data is loaded. Otherwise the form
    ''' is painted first and the container list is then bound.
    ''' </summary>
    Private Sub frmSaveIt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If InvalidfileSoClose Then
            Me.Close()
        Else
            Me.Update()
            Me.Refresh()
            Dim dt As DataTable = New DataTable
            Dim objCabinets As busCabinets = New busCabinets
            objCabinets.GetContainerList(dt)
            With lupContainers
                .Properties.DataSource = dt
                .Properties.DisplayMember = "Name"
                .Properties.ValueMember = "ContainerID"
                .Properties.Columns.Clear()
                .Properties.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Name", 0))
                .Properties.ForceInitialize()
                ' Selecting the first row raises lupContainers.EditValueChanged, which cascades
                ' into loading cabinets and then creating the folder list.
                .ItemIndex = 0
            End With
        End If
    End Sub
#End Region

#Region "Child Form"

    ''' <summary>
    ''' This is the last step before filing. It hides both browsers and stores the target in
    ''' txtDocumentName.Tag, where 0 means a new document; FileCurrentDocument reads the Tag only
    ''' when attaching. The name is prefilled from the selected file, so "C:\x\Report.docx" gives
    ''' "Report".
    ''' </summary>
    Private Sub IDocuments_DocumentDoubleClicked(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal DocumentID As Integer) Handles IDocuments.DocumentDoubleClicked
        Try
            IFolders.Hide()
            If Not IDocuments Is Nothing Then
                If Not IDocuments.IsDisposed Then
                    IDocuments.Hide()
                End If
            End If
            txtDocumentName.Tag = DocumentID
            txtDocumentName.Text = Path.GetFileNameWithoutExtension(cmbFiles2File.SelectedItem.ToString.Trim)
            If DocumentID = 0 Then
                lblGoing2Attach2.Text = String.Format("Press {0}File{0} to finish.", Chr(34))
            Else
                ' The selected document is read again here to tell a sub folder apart from an
                ' ordinary document in the label.
                Dim d As Document = IDocuments.GetSelectedDocumentInfo
                If d.Type = Document.enumDocumentType.Folder Then
                    lblGoing2Attach2.Text = String.Format("Attaching to Sub Folder: {0}", d.Name.Trim)
                Else
                    lblGoing2Attach2.Text = String.Format("Attaching to document: {0}", d.Name.Trim)
                End If
            End If
            lblGoing2Attach2.Visible = True
            ' The padded caption trims to "File", which is what barbtnBack tests for. It matches
            ' none of barbtnSelect's exact captions, so the next click there falls through to
            ' FileCurrentDocument.
            barbtnSelect.Caption = "    File    "
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Runs from the folder list's OpenFolder event and from the Select Folder button. The checkbox
    ''' is hidden so the attach mode cannot change mid-flow; Back shows it again. In attach mode the
    ''' folder's documents are shown, and otherwise the flow skips straight to naming.
    ''' </summary>
    Private Sub IFolders_OpenFolder(ByVal FolderID As Integer) Handles IFolders.OpenFolder
        Try
            chkFileAsAttachment.Visible = False
            If Me.chkFileAsAttachment.Checked Then
                If IDocuments Is Nothing OrElse IDocuments.IsDisposed Then
                    IDocuments = New frmDocuments(CInt(lupCabinets.EditValue), True, True)
                    ' A Form can only be added to another control's Controls collection once
                    ' TopLevel is False.
                    IDocuments.TopLevel = False
                    IDocuments.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    IDocuments.GetFolderDocs(CInt(lupCabinets.EditValue), FolderID, -1)
                    ' Selection and focus are cleared so that no document is preselected. Attach
                    ' To then falls back to DocumentID 0 when reading the selection throws.
                    IDocuments.tlstDocuments.Selection.Clear()
                    IDocuments.tlstDocuments.SetFocusedNode(Nothing)
                    IDocuments.Dock = DockStyle.Fill
                    Me.PanelControl1.Controls.Add(IDocuments)
                    IDocuments.Show()
                    IDocuments.BringToFront()
                Else
                    Try
                        Me.Cursor = Cursors.WaitCursor
                        ' A FolderID of -1 empties the list instead of querying it.
                        If FolderID = -1 Then
                            IDocuments.ClearItems()
                        Else
                            IDocuments.GetFolderDocs(CInt(lupCabinets.EditValue), FolderID, -1)
                            IDocuments.tlstDocuments.Selection.Clear()
                            IDocuments.tlstDocuments.SetFocusedNode(Nothing)
                            IDocuments.IPreview.DisposeOfViewers()
                        End If
                        IDocuments.Show()
                        IDocuments.BringToFront()
                    Catch ex As Exception

                    Finally
                        Me.Cursor = Cursors.Default

                    End Try
                End If
                barbtnSelect.Caption = "Attach To"

            Else
                Try
                    ' Without attachment the Tag is ignored at import, so resetting it only when
                    ' IDocuments exists has no effect on the result.
                    IFolders.Hide()
                    If Not IDocuments Is Nothing Then
                        If Not IDocuments.IsDisposed Then
                            IDocuments.Hide()
                            txtDocumentName.Tag = 0
                        End If
                    End If
                    txtDocumentName.Text = Path.GetFileNameWithoutExtension(cmbFiles2File.SelectedItem.ToString.Trim)
                    lblGoing2Attach2.Text = String.Format("Press {0}File{0} to finish.", Chr(34))
                    lblGoing2Attach2.Visible = True
                    barbtnSelect.Caption = "    File    "
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "LookUp Edits change values"
    ''' <summary>
    ''' Reloads the cabinets for the chosen container. Setting ItemIndex to 0 raises
    ''' lupCabinets.EditValueChanged, so every container change also refreshes the folder list for
    ''' the first cabinet.
    ''' </summary>
    Private Sub lupContainers_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lupContainers.EditValueChanged
        Dim dt As DataTable = New DataTable
        Dim objCabinets As busCabinets = New busCabinets
        objCabinets.GetCabinetList(CInt(lupContainers.EditValue), dt)
        With lupCabinets
            .Properties.DataSource = dt
            .Properties.DisplayMember = "Name"
            .Properties.ValueMember = "CabinetID"
            .Properties.Columns.Clear()
            .Properties.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Name", 0))
            .Properties.ForceInitialize()
            .ItemIndex = 0
        End With

    End Sub
    ''' <summary>
    ''' Later cabinet changes reuse the same folder control through SwitchCabinets, which keeps its
    ''' OpenFolder handler and its place in the panel.
    ''' </summary>
    Private Sub lupCabinets_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lupCabinets.EditValueChanged
        If IFolders Is Nothing OrElse IFolders.IsDisposed Then
            Me.IFolders = New ucFolderList(CInt(lupCabinets.EditValue))
            IFolders.Dock = DockStyle.Fill
            Me.PanelControl1.Controls.Add(IFolders)
            IFolders.BringToFront()
        Else
            IFolders.SwitchCabinets(CInt(lupCabinets.EditValue))
        End If
    End Sub
#End Region

#Region "Constructors"
    ''' <summary>
    ''' The button caption doubles as the step state. barbtnSelect and barbtnBack compare it to
    ''' these exact strings, so the texts must stay in step with them.
    ''' </summary>
    Private Sub chkFileAsAttachment_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFileAsAttachment.CheckedChanged
        If Me.chkFileAsAttachment.Checked Then
            barbtnSelect.Caption = "Attach To"
        Else
            barbtnSelect.Caption = "Next"
        End If
    End Sub

    ''' <summary>
    ''' A path that is kept is added trimmed and selected, because every later step reads
    ''' cmbFiles2File.SelectedItem. A temporary path is hidden from the taskbar and only flagged,
    ''' because Load performs the close.
    ''' </summary>
    Public Sub New(ByVal FilePath As String)
        InitializeComponent()
        If Path.GetExtension(FilePath.Trim).ToLower.Contains("~") Then
            InvalidfileSoClose = True
            ShowInTaskbar = False
            WindowState = FormWindowState.Minimized
        Else
            If Path.GetFileName(FilePath.Trim).Trim.ToLower.StartsWith("~") Then
                InvalidfileSoClose = True
                ShowInTaskbar = False
                WindowState = FormWindowState.Minimized
            Else
                cmbFiles2File.Properties.Items.Add(FilePath.Trim)
                cmbFiles2File.SelectedIndex = 0
            End If
        End If
    End Sub
#End Region

#Region "Bar Events"
    Private Sub barbtnExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnExit.ItemClick
        Me.Close()
    End Sub
    ''' <summary>
    ''' Steps back one stage: from Attach To to the folder list, with the checkbox shown again, and
    ''' from File to the document list, or to the folder list when not filing as an attachment. The
    ''' captions are trimmed because the File caption is padded. At Select Folder or Next, nothing
    ''' happens.
    ''' </summary>
    Private Sub barbtnBack_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnBack.ItemClick
        Try
            If Me.barbtnSelect.Caption.Trim = "Attach To" OrElse (Me.barbtnSelect.Caption.Trim = "File" AndAlso Not chkFileAsAttachment.Checked) Then
                Me.barbtnSelect.Caption = "Select Folder"
                IFolders.Show()
                IFolders.BringToFront()
                chkFileAsAttachment.Visible = True
            ElseIf Me.barbtnSelect.Caption.Trim = "File" Then
                Me.barbtnSelect.Caption = "Attach To"
                IDocuments.Show()
                IDocuments.BringToFront()
            End If

        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches on the exact, untrimmed caption. Attach To uses the selected document, or 0 when
    ''' reading it throws. Next always files as a new document. Any other caption, which means the
    ''' padded File caption, imports the file.
    ''' </summary>
    Private Sub barbtnSelect_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnSelect.ItemClick
        If Me.barbtnSelect.Caption = "Select Folder" Then
            If IFolders.GetFolderID = 0 Then
                XtraMessageBox.Show("Please select a folder first.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                IFolders_OpenFolder(IFolders.GetFolderID)
            End If

        ElseIf Me.barbtnSelect.Caption = "Attach To" Then

            Try
                IDocuments_DocumentDoubleClicked(CInt(lupCabinets.EditValue), IFolders.GetFolderID, IDocuments.GetSelectedDocumentInfo.DocumentID)
            Catch ex As Exception
                IDocuments_DocumentDoubleClicked(CInt(lupCabinets.EditValue), IFolders.GetFolderID, 0)
            End Try
        ElseIf Me.barbtnSelect.Caption = "Next" Then
            IDocuments_DocumentDoubleClicked(CInt(lupCabinets.EditValue), IFolders.GetFolderID, 0)
        Else
            FileCurrentDocument()
        End If
    End Sub
#End Region

#Region "File Current Document"
    ''' <summary>
    ''' The target document is taken from the Tag only when attaching; otherwise 0 requests a new
    ''' document. A positive returned ID counts as success.
    ''' </summary>
    Private Sub FileCurrentDocument()
        Try
            Dim busDocuments As busDocuments = New busDocuments
            Dim tmpDocumentID As Integer
            If Me.chkFileAsAttachment.Checked Then
                tmpDocumentID = CInt(txtDocumentName.Tag)
            Else
                tmpDocumentID = 0
            End If
            Dim DocumentID As Integer = busDocuments.ImportDocument(cmbFiles2File.SelectedItem.ToString.Trim, CInt(lupCabinets.EditValue), IFolders.GetFolderID, txtDocumentName.Text.Trim, SharedItems.UserID, True, tmpDocumentID)
            If DocumentID > 0 Then
                ' On success the file leaves the queue. When the queue is empty the dialog closes;
                ' otherwise the flow restarts at folder selection with the next file selected at
                ' index 0.
                cmbFiles2File.Properties.Items.Remove(cmbFiles2File.SelectedItem)
                Application.DoEvents()
                If cmbFiles2File.Properties.Items.Count = 0 Then
                    Me.Close()
                Else
                    txtDocumentName.Tag = 0
                    txtDocumentName.Text = String.Empty
                    If IDocuments IsNot Nothing Then
                        IDocuments.Hide()
                    End If
                    IFolders.Show()
                    IFolders.BringToFront()

                    barbtnSelect.Caption = "Select Folder"

                    cmbFiles2File.SelectedIndex = 0
                End If
            End If

        Catch ioexp As IOException
            ' A locked file is recognised only by the exception's message text and gets the hint
            ' to close it, whatever its name; any other IO error shows its own message.
            If ioexp.Message.StartsWith("The process cannot access the file") Then
                Dim msg As String = "Cannot access the file to save.  If you currently have the file open with Microsoft Word or some other application, please close it before saving to FenleNix."
                If cmbFiles2File.Text.Trim.ToLower.EndsWith(".doc") Then
                    XtraMessageBox.Show(msg, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf cmbFiles2File.Text.Trim.ToLower.EndsWith(".docx") Then
                    XtraMessageBox.Show(msg, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    XtraMessageBox.Show(msg, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                XtraMessageBox.Show(ioexp.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub
#End Region




End Class
