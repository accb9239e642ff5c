Imports GarroLia.Docs.Framework.Business
Imports GarroLia.Docs.Framework.Core
Imports System.Collections.ObjectModel
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraEditors.Controls
''' <summary>
''' Drives a cabinet-creation wizard and writes the result through busCabinets and a remote
''' busDocumentTransfer object. Each Next or Back fires SelectedPageChanging, which routes to a
''' per-page handler keyed by the destination page's name. That handler either loads data or checks
''' the page just left, and cancels the move when the check fails. The tree lists act as the shared
''' state: tlstContainers holds container IDs in node tags, tlstIndexes and tlstDocTabs hold the
''' user's rows, and lblPrimaryIdx.Tag holds the chosen primary index name. Entering the completion
''' page reads all of that state and creates the cabinet, its indexes, its sub folders and its
''' storage folder, in that order.
''' </summary>
Public Class frmCreateCabinetWizard

    ''' <summary>
    ''' Set only after a successful load, so an exception during loading leaves it False and the
    ''' next visit to the containers page tries again.
    ''' </summary>
    Private ContainersAlreadyLoaded As Boolean
    Private Sub GetContainers()
        Try
            ' Re-entering the containers page, for example with Back, would otherwise append every
            ' container a second time.
            If ContainersAlreadyLoaded = True Then Return
          
            Dim busCabinet As New busCabinets
            Dim dtbContainerList As New DataTable
            ' Fills the table passed in; the loop below reads its Name, DirectoryPath and
            ' ContainerID columns.
            busCabinet.GetContainerList(dtbContainerList)

            Dim Node As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
            Dim childNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
            With Me.tlstContainers
                .BeginUnboundLoad()
                Dim drRow As DataRow = Nothing
                For Each drRow In dtbContainerList.Rows
                    ' Node is always Nothing here, so every container becomes a flat root-level
                    ' row, and its cells are filled afterwards by column field name.
                    childNode = .AppendNode(Nothing, Node)
                    childNode.SetValue("tcolContainerName", drRow("Name").ToString.Trim)
                    childNode.SetValue("tcolContainerPath", drRow("DirectoryPath").ToString.Trim)
                    ' The container ID is kept on the node tag so the creation step can read it
                    ' back without another lookup.
                    childNode.Tag = CType(drRow("ContainerID"), Integer)
                Next
                .EndUnboundLoad()
                ContainersAlreadyLoaded = True
            End With

        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' e.Page is the page being moved to, so each handler validates the page being left. The
    ''' handlers run in either direction, so moving Back into a page runs that page's checks too.
    ''' Pages with no case, such as the welcome page, always allow the move.
    ''' </summary>
    Private Sub WizardContainers_SelectedPageChanging(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles WizardContainers.SelectedPageChanging
        With e.Page
            Select Case .Name.Trim
                Case "WizardPageContainers"
                    WizardPageChanging_ToContainers(sender, e)
                Case "WizardPageCabinetName"
                    WizardPageChanging_ToCabinetName(sender, e)
                Case "WizardPageIndexes"
                    WizardPageChanging_ToIndexes(sender, e)
                Case "WizardPageDocumentTabs"
                    WizardPageChanging_ToDocumentTabs(sender, e)
                Case "WizardPageSummaryConfirm"
                    WizardPageChanging_ToSummaryConfirm(sender, e)
                Case "CompletionWizardPage1"
                    WizardPageChanging_ToCompletionWizardPage1(sender, e)
            End Select
        End With
    End Sub

    Private Sub WizardPageChanging_ToContainers(ByRef sender As System.Object, ByRef e As DevExpress.XtraWizard.WizardPageChangingEventArgs)
        GetContainers()
    End Sub
    Private Sub WizardPageChanging_ToCabinetName(ByRef sender As System.Object, ByRef e As DevExpress.XtraWizard.WizardPageChangingEventArgs)
        ' Leaving the containers page is refused until a row is selected, because creation reads
        ' the container ID from the list's focused node.
        If tlstContainers.Selection.Count = 0 Then
            DevExpress.XtraEditors.XtraMessageBox.Show("Please select an existing container or create a new one.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        Else
            e.Cancel = False
        End If
    End Sub
    Private Sub WizardPageChanging_ToIndexes(ByRef sender As System.Object, ByRef e As DevExpress.XtraWizard.WizardPageChangingEventArgs)
        ' A name made only of spaces counts as empty, because the text is trimmed before the
        ' check.
        If String.IsNullOrEmpty(Me.txtCabinetName.Text.Trim) Then
            DevExpress.XtraEditors.XtraMessageBox.Show("Please enter a name for the new cabinet.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub
    Private Sub WizardPageChanging_ToDocumentTabs(ByRef sender As System.Object, ByRef e As DevExpress.XtraWizard.WizardPageChangingEventArgs)
        ' The checks do not stop at the first failure, so several messages can appear one after
        ' another, and any one of them cancels the move. The four rows seeded by InitForm meet
        ' this minimum until the user deletes some.
        If Me.tlstIndexes.AllNodesCount < 3 Then
            DevExpress.XtraEditors.XtraMessageBox.Show("Three indexes are required to define a cabinet.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
        ' Tag is set only by btnPrimaryIdx_Click, so this forces the user to press Set As Primary
        ' at least once.
        If Me.lblPrimaryIdx.Tag Is Nothing Then
            DevExpress.XtraEditors.XtraMessageBox.Show("Please set a primary index before continuing.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
        Dim nodIndex As TreeListNode
        For Each nodIndex In Me.tlstIndexes.Nodes
            ' Column 0 is the index name column; the type column cannot be blank because its combo
            ' box does not allow typed text.
            If String.IsNullOrEmpty(nodIndex.GetDisplayText(0).Trim) Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Indexes may not be blank.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Cancel = True
            End If
        Next
    End Sub
    Private Sub WizardPageChanging_ToSummaryConfirm(ByRef sender As System.Object, ByRef e As DevExpress.XtraWizard.WizardPageChangingEventArgs)
        ' An empty list fails here, and so does a list that has rows with blank names (checked
        ' below). This keeps CreateFolderTab from receiving an empty name.
        If Me.tlstDocTabs.AllNodesCount = 0 Then
            DevExpress.XtraEditors.XtraMessageBox.Show("One tab is required to create a cabinet.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
        Dim nodDocTab As TreeListNode
        For Each nodDocTab In Me.tlstDocTabs.Nodes
            If String.IsNullOrEmpty(nodDocTab.GetDisplayText(0).Trim) Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Tab names may not be blank.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                e.Cancel = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs on the move to the completion page. When a step throws, the error is shown and the
    ''' move is cancelled, so the wizard stays on the summary page; any rows created before the
    ''' throw are kept.
    ''' </summary>
    Private Sub WizardPageChanging_ToCompletionWizardPage1(ByRef sender As System.Object, ByRef e As DevExpress.XtraWizard.WizardPageChangingEventArgs)
        Try

            ' The tag was stored as an Integer in GetContainers, so this conversion relies on the
            ' focused row being a container row.
            Dim selectedContainerID As Integer = CType(Me.tlstContainers.FocusedNode.Tag, Integer)
            Dim busCabinet As New busCabinets
            ' The returned cabinet ID links every call that follows, so AddCabinet must run first.
            Dim newCabinetID As Integer = busCabinet.AddCabinet(Me.txtCabinetName.Text.Trim, selectedContainerID)
            'Move through the index collection to build a primary key constructor.
            Dim primaryKeySequence As Integer = 0
            ' Holds the ID returned for the current row; it is copied into newPrimaryIndexID when
            ' that row becomes the primary.
            Dim newIndexID As Integer = 0
            Dim newPrimaryIndexID As Integer = 0
            Dim newIndexType As Byte = 0
            For Each nodIndex As TreeListNode In Me.tlstIndexes.Nodes
                newIndexType = 0
                ' The combo box text is mapped to a type code. For example, "DateTime" is lowered
                ' to "datetime" and gives 3, and "Numeric" gives 1. Any other text falls back to
                ' 0, the same code as String.
                Select Case nodIndex.GetDisplayText("tcolType").Trim.ToLower
                    Case "autoid"
                        newIndexType = SharedItems.DataTypeFields.INTEGER
                    Case "string"
                        newIndexType = SharedItems.DataTypeFields.TEXT
                    Case "datetime"
                        newIndexType = SharedItems.DataTypeFields.DATE
                    Case "numeric"
                        newIndexType = SharedItems.DataTypeFields.NUMERIC
                    Case Else
                        'Default to string type.
                        newIndexType = SharedItems.DataTypeFields.TEXT
                End Select
                ' primaryKeySequence is the zero-based row position, so the order the user set
                ' with Move Up and Move Down becomes the stored sequence. For example, the seeded
                ' rows get 0 for UniqueID through 3 for Address.
                newIndexID = busCabinet.AddCabinetIndex(newCabinetID, nodIndex.GetDisplayText("tcolIndexName").Trim, primaryKeySequence, newIndexType)

                'If this index is the primary key, then update the primary key index on the cabinets table.
                If Me.lblPrimaryIdx.Tag.ToString.Trim.ToLower = nodIndex.GetDisplayText("tcolIndexName").Trim.ToLower Or primaryKeySequence = 0 Then
                    newPrimaryIndexID = newIndexID
                End If
                primaryKeySequence += 1
            Next
            ' Called once after the loop, so only the final choice is written.
            busCabinet.SetPrimaryIdx(newCabinetID, newPrimaryIndexID)

            'Create the table where all of the documents will be grouped into folders.
            busCabinet.CreateFolderTable(newCabinetID)

            'Add the tab folders.
            Dim nodDocTab As TreeListNode
            ' Sub folders are created in list order, one call per row, using the trimmed names
            ' already checked on the previous page.
            For Each nodDocTab In Me.tlstDocTabs.Nodes
                busCabinet.CreateFolderTab(newCabinetID, nodDocTab.GetDisplayText("tcolTabName").Trim)
            Next

            'Create the document container folder.
            Dim strContainerPath As String = busCabinet.GetCabinetContainerPath(newCabinetID)
            ' Example: if the container path is X:\Store and the new cabinet ID is 7, this gives
            ' X:\Store\DocContainer\C7.
            strContainerPath = System.IO.Path.Combine(strContainerPath, "DocContainer\C" & newCabinetID.ToString)

            'Get a referencse to the document management object.
            Dim busDocTransfer = CType(Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)
            busDocTransfer.CreateInitialCabinetFolder(strContainerPath)


        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End Try
    End Sub

    Private Sub btnAddIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddIndex.Click
        Dim nodParent As TreeListNode = Nothing
        ' The new row starts with a blank name and the String type, and its editor opens at once
        ' so the user can type the name straight away. A blank name is refused later when leaving
        ' the indexes page.
        Dim nodNewIndex As TreeListNode = Me.tlstIndexes.AppendNode(New String() {"", "String"}, nodParent)
        Me.tlstIndexes.FocusedNode = nodNewIndex
        Me.tlstIndexes.ShowEditor()
    End Sub
    Private Sub btnPrimaryIdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimaryIdx.Click
        ' The primary index is recorded by name, not by node. Renaming the row later leaves the
        ' old name in the label and in Tag, and the creation step matches on that stored name.
        Me.lblPrimaryIdx.Text = "Primary Index: " & Me.tlstIndexes.FocusedNode.GetDisplayText("tcolIndexName").Trim
        Me.lblPrimaryIdx.Tag = Me.tlstIndexes.FocusedNode.GetDisplayText("tcolIndexName").Trim

    End Sub
    Private Sub btnDeleteIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteIndex.Click
        Try
            If Me.tlstIndexes.Selection.Count > 0 Then
                ' Only the row seeded as UniqueID by InitForm has this tag. The primary index is
                ' matched by the name that Set As Primary stored.
                If Me.tlstIndexes.Selection(0).Tag IsNot Nothing AndAlso Me.tlstIndexes.Selection(0).Tag.ToString = "UniqueID" Then
                    DevExpress.XtraEditors.XtraMessageBox.Show("You cannot delete the unique index.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    If Me.lblPrimaryIdx.Tag IsNot Nothing AndAlso Me.tlstIndexes.Selection(0).GetDisplayText("tcolIndexName").Trim = Me.lblPrimaryIdx.Tag.ToString.Trim Then
                        DevExpress.XtraEditors.XtraMessageBox.Show("You cannot delete the primary index.  Please change the primary index before clicking delete.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Me.tlstIndexes.Nodes.Remove(Me.tlstIndexes.Selection(0))
                    End If
                End If
            End If
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub btnMoveIndexUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveIndexUp.Click
        Try
            'If the index at the top of the tree is selected then bail.
            If Me.tlstIndexes.Selection.Count > 0 AndAlso Me.tlstIndexes.Nodes.IndexOf(Me.tlstIndexes.Selection(0)) > 0 Then
                Dim currentSequence As Integer = Me.tlstIndexes.Nodes.IndexOf(Me.tlstIndexes.Selection(0))
                Me.tlstIndexes.SetNodeIndex(Me.tlstIndexes.Selection(0), currentSequence - 1)
            End If
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub btnMoveIndexDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveIndexDown.Click
        Try
            'If the index at the bottom of the tree is selected then bail.
            If Me.tlstIndexes.Selection.Count > 0 AndAlso Me.tlstIndexes.Nodes.IndexOf(Me.tlstIndexes.Selection(0)) < Me.tlstIndexes.Nodes.IndexOf(Me.tlstIndexes.Nodes.LastNode) Then
                Dim currentSequence As Integer = Me.tlstIndexes.Nodes.IndexOf(Me.tlstIndexes.Selection(0))
                Me.tlstIndexes.SetNodeIndex(Me.tlstIndexes.Selection(0), currentSequence + 1)
            End If
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub btnAddTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddTab.Click
        Dim nodParent As TreeListNode = Nothing
        ' Passing Nothing as the data gives a row with no values, which the user names in the
        ' editor opened below.
        Dim nodNewTab As TreeListNode = Me.tlstDocTabs.AppendNode(Nothing, nodParent)
        Me.tlstDocTabs.FocusedNode = nodNewTab
        Me.tlstDocTabs.ShowEditor()
    End Sub
    Private Sub btnDeleteTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteTab.Click
        Try
            If Me.tlstDocTabs.Selection.Count > 0 Then
                Me.tlstDocTabs.Nodes.Remove(Me.tlstDocTabs.Selection(0))
            End If
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub btnMoveTabUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            'If the tab at the top of the tree is selected then bail.
            If Me.tlstDocTabs.Selection.Count > 0 AndAlso Me.tlstDocTabs.Nodes.IndexOf(Me.tlstDocTabs.Selection(0)) > 0 Then
                Dim currentSequence As Integer = Me.tlstDocTabs.Nodes.IndexOf(Me.tlstDocTabs.Selection(0))
                Me.tlstDocTabs.SetNodeIndex(Me.tlstDocTabs.Selection(0), currentSequence - 1)
            End If
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub btnMoveTabDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            'If the tab at the bottom of the tree is selected then bail.
            If Me.tlstDocTabs.Selection.Count > 0 AndAlso Me.tlstDocTabs.Nodes.IndexOf(Me.tlstDocTabs.Selection(0)) < Me.tlstDocTabs.Nodes.IndexOf(Me.tlstDocTabs.Nodes.LastNode) Then
                Dim currentSequence As Integer = Me.tlstDocTabs.Nodes.IndexOf(Me.tlstDocTabs.Selection(0))
                Me.tlstDocTabs.SetNodeIndex(Me.tlstDocTabs.Selection(0), currentSequence + 1)
            End If
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Must follow InitializeComponent because it appends rows to tree lists that are created
        ' there.
        InitForm()
    End Sub
    ''' <summary>
    ''' Seeds the wizard with four indexes and one sub folder. These defaults meet the three-index
    ''' and one-folder checks, but the user still has to pick a primary index.
    ''' </summary>
    Private Sub InitForm()
        Try
            'Start the cabinet with the default indexes.
            Dim nodParent As TreeListNode = Nothing
            Dim nodNewIndex As TreeListNode = Me.tlstIndexes.AppendNode(New String() {"UniqueID", "AutoID"}, nodParent)
            ' This tag marks the row that btnDeleteIndex_Click refuses to remove.
            nodNewIndex.Tag = "UniqueID"
            Dim nodNewField As TreeListNode = Me.tlstIndexes.AppendNode(New String() {"Name", "String"}, nodParent)
            nodNewField = Me.tlstIndexes.AppendNode(New String() {"Phone", "String"}, nodParent)
            nodNewField = Me.tlstIndexes.AppendNode(New String() {"Address", "String"}, nodParent)

            'Create the default sub folder.
            Dim nodNewFolderTab As TreeListNode = Me.tlstDocTabs.AppendNode(New String() {"Other"}, nodParent)

        Catch ex As Exception
            'Leave this blank. This just prefills the form for faster testing.
        End Try
    End Sub
End Class
