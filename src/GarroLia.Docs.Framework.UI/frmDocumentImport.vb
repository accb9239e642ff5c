Imports System.IO

''' <summary>
''' The dialog lists existing files from disk, lets the user edit the import name in the second
''' column, and imports every listed node into the cabinet and folder it was given when constructed.
''' </summary>
Public Class frmDocumentImport

    ''' <summary>
    ''' A copy of the paths passed to the constructor, shown once when the form loads.
    ''' </summary>
    Private Items As List(Of String)
    Private CabinetID As Integer
    Private FolderID As Integer
    ''' <summary>
    ''' Zero means there is no document to attach to, and the attach checkbox is hidden.
    ''' </summary>
    Private AttachedToID As Integer
    Private ShowPickFilesDialog As Boolean

    Private Sub frmDocumentImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'Display the passed in items
        DisplayItems(Items)

        'Should we show the Pick Files Dialog At Start up?
        If ShowPickFilesDialog Then
            'We need to render 1st for the Browe so that it is positioned relative to the form.
            Me.Show()
            Me.Refresh()
            BrowseForFiles()
        End If
    End Sub

    ''' <summary>
    ''' Paths of files that no longer exist are skipped without a message. New nodes are appended
    ''' and the list is never cleared, so picking the same file twice lists it twice.
    ''' </summary>
    Private Sub DisplayItems(ByVal ItemsToDisplay As List(Of String))
        Try
            Dim pnParent As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
            Dim pnNode As DevExpress.XtraTreeList.Nodes.TreeListNode
            For Each strName As String In ItemsToDisplay
                'make sure file exists still.
                If File.Exists(strName) Then
                    ' The parent node is always Nothing, so every file becomes a root node and the
                    ' list stays flat.
                    pnNode = tlstItems.AppendNode(Nothing, pnParent)
                    pnNode.SetValue("tcolName", strName)
                    ' The default import name drops the folder and extension, so
                    ' "C:\Scans\report.pdf" becomes "report".
                    pnNode.SetValue("tcolFileName", Path.GetFileNameWithoutExtension(strName))
                End If
            Next
        Catch ex As Exception
            'Display Error Message
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Items must not be Nothing, because the For Each over it would throw.
    ''' </summary>
    Public Sub New(ByVal Items() As String, ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal ShowPickFilesDialog As Boolean, ByVal AttachedToID As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Set Class Variables
        Me.CabinetID = CabinetID
        Me.FolderID = FolderID
        Me.AttachedToID = AttachedToID
        Me.ShowPickFilesDialog = ShowPickFilesDialog
        Me.Items = New Generic.List(Of String)
        For Each strItem As String In Items
            Me.Items.Add(strItem)
        Next

        'Set Attach labels checkkeeds etc
        If AttachedToID = 0 Then
            'Hide it!
            chkAttachTo.Checked = False
            chkAttachTo.Visible = False
        Else
            'Get Document Info
            Dim busD As Business.busDocuments = New Business.busDocuments()
            ' The document is only looked up to build the checkbox caption, for example "Attach
            ' To: Contract".
            Dim doc As Core.CommonClasses.Document = busD.GetDocumentRecord(AttachedToID)
            chkAttachTo.Text = String.Format("Attach To: {0}", doc.Name.Trim)
            chkAttachTo.Checked = True
        End If

    End Sub

    Public Event LastItemFiled(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal DocumentID As Integer)
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click

        Dim intAttachID As Integer
        Try
            'Set Last Doc ID to zero
            LastDocID = 0

            Dim drArr() As System.Data.DataRow = Nothing

            Dim x As Integer
            Dim busD As Business.busDocuments = New Business.busDocuments()

            ' When the box is unchecked, the import uses 0 instead of AttachedToID, so the files
            ' are not attached.
            If chkAttachTo.Checked = False Then
                intAttachID = 0
            Else
                intAttachID = Me.AttachedToID
            End If

            'Need to Loop Backwards so our file order is retained
            For x = (tlstItems.Nodes.Count - 1) To 0 Step -1
                ' Because the loop runs backwards, LastDocID ends up holding the ID of node 0, the
                ' first file in the list.
                LastDocID = busD.ImportDocument(tlstItems.Nodes.Item(x).GetDisplayText("tcolName").Trim, CabinetID, FolderID, tlstItems.Nodes.Item(x).GetDisplayText("tcolFileName").Trim, Core.SharedItems.UserID, chkDeleteSourceDocs.Checked, intAttachID)
                ' Each node is removed right after its import succeeds. If a later import throws,
                ' the files already imported are gone from the list, the rest stay, and the form
                ' stays open so the user can retry.
                tlstItems.Nodes.Remove(tlstItems.Nodes.Item(x))
            Next

            ' The event is raised and the form closes only when every node was imported. An empty
            ' list also passes this check, with LastDocID still 0.
            If tlstItems.AllNodesCount = 0 Then
                RaiseEvent LastItemFiled(Me.CabinetID, FolderID, LastDocID)
                ' A modal form closes by setting DialogResult, and a modeless one has to be closed
                ' explicitly.
                If Me.Modal Then
                    DialogResult = Windows.Forms.DialogResult.OK
                Else
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            'Display Error Message
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        BrowseForFiles()
    End Sub

    Private Sub BrowseForFiles()
        Try
            Dim ofdBrowse As OpenFileDialog = New OpenFileDialog()
            ofdBrowse.Multiselect = True
            ' Errors while adding the chosen files are shown to the user. Errors from the dialog
            ' itself are caught by the outer handler and ignored.
            If ofdBrowse.ShowDialog = DialogResult.OK Then
                Try
                    Dim lstFiles As List(Of String) = New Generic.List(Of String)
                    For Each strFileName As String In ofdBrowse.FileNames
                        lstFiles.Add(strFileName)
                    Next
                    DisplayItems(lstFiles)
                Catch ex As Exception
                    'Display Error Message
                    DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            End If
            ofdBrowse.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    Public LastDocID As Integer
    Private Sub tlstItems_NodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.NodeChangedEventArgs) Handles tlstItems.NodeChanged
        Try
            ' The caption is rebuilt on every node change, so three listed files give "Import - 3
            ' documents."
            Me.Text = "Import - " & tlstItems.AllNodesCount.ToString & " documents."
        Catch ex As Exception

        End Try
    End Sub
End Class
