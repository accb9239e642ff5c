Imports GarroLia.Docs.Framework.Core
Imports GarroLia.Docs.Framework.Business
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Columns


''' <summary>
''' Hosts the folder list, its two button bars and a search control in the lower split panel.
''' Searches start from the search control's DoFolderSearch event, the paging buttons or the
''' one-shot timer, and all of them go through DoFolderSearch. Each tree node keeps its source
''' DataRow in Tag, and the folder-ID readers take FolderID from that row. For delimited-file
''' storage the current page is stored as a PageInfo in barlblPageStatus.Tag.
''' </summary>
Public Class ucFolderList
    Inherits DevExpress.XtraEditors.XtraUserControl
    ''' <summary>
    ''' Replaced with a new table each time LoadIndexList runs, and then handed to the search
    ''' control.
    ''' </summary>
    Private dtIndexNames As DataTable
    Private CabinetID As Integer  '----set using CabinetIDProperty.
    ''' <summary>
    ''' Created in the constructor before any member that reads it, so the search properties below
    ''' would throw if they ran earlier. Its DoFolderSearch event starts DoFolderSearch directly.
    ''' </summary>
    Private WithEvents IFolderSearchStyle As ucFolderListSearchStyleB
    Private CabInfo As GarroLia.Docs.Framework.Business.busCabinets.CabinetInfo    '----Holds cabinet info for active cabinet.
    ''' <summary>
    ''' Stored boxed in barlblPageStatus.Tag by the delimited-file search and read back by Next,
    ''' Previous and the page seek box. Until the first delimited search has run, that Tag converts
    ''' to a PageInfo with zero in both fields.
    ''' </summary>
    Private Structure PageInfo
        Dim Page As Integer              '----Current result page view.
        Dim TotalPages As Integer        '----Total result pages.
    End Structure

#Region " External Properties / Methods "
    ''' <summary>
    ''' The constructor and SwitchCabinets set this before GetCabinetInfo, LoadIndexList and the
    ''' searches use it.
    ''' </summary>
    Public Property CabinetIDProperty() As Integer
        Get
            Return CabinetID
        End Get
        Set(ByVal Value As Integer)
            CabinetID = Value
        End Set
    End Property

    ''' <summary>
    ''' The index ID currently chosen in the search control. DoFolderSearch passes it to GetFolders,
    ''' and node text is read from the column named "IndexID" plus this number, so 2 reads
    ''' "IndexID2".
    ''' </summary>
    Public Property GetSearchIndexID() As Integer
        Get
            Return IFolderSearchStyle.lupIndexListProperty
        End Get
        Set(ByVal value As Integer)
            IFolderSearchStyle.lupIndexListProperty = value
        End Set
    End Property

    ''' <summary>
    ''' Reads FolderID from the DataRow in the focused node's Tag. Return Nothing on an Integer
    ''' yields 0, and a Tag that is not a DataRow, or a FolderID that is not an Integer, falls out
    ''' of the getter and also yields 0.
    ''' </summary>
    Public ReadOnly Property GetFolderID() As Integer
        Get
            If tlstFolders.FocusedNode Is Nothing Then Return Nothing
            If tlstFolders.FocusedNode.Tag Is Nothing Then Return Nothing
            If TypeOf (tlstFolders.FocusedNode.Tag) Is DataRow Then
                Dim drWorker As DataRow = tlstFolders.FocusedNode.Tag
                If TypeOf (drWorker.Item("FolderID")) Is Integer Then
                    Return CType(drWorker.Item("FolderID"), Integer)
                End If
            End If
        End Get
    End Property

    Public WriteOnly Property SetFolderByID() As Integer
        Set(ByVal value As Integer)
            '--------------------------------------------------------------------------------
            'PURPOSE: Assign Folder to style B seach
            '--------------------------------------------------------------------------------
            Dim dt As New DataTable : Dim busFolder As New busFolders
            busFolder.GetFolder(CabinetIDProperty, value, dt)
            If dt.Rows.Count = 0 Then Exit Property
            Timer1.Enabled = False
            SearchValueProperty = dt.Rows(0)("IndexID" & GetSearchIndexID.ToString).ToString
            DoFolderSearch(1)
            For Each nde As TreeListNode In tlstFolders.Nodes
                If CInt(CType(nde.Tag, DataRow)("FolderID")) = value Then tlstFolders.SetFocusedNode(nde) : Exit For
            Next
        End Set
    End Property

    ''' <summary>
    ''' Trims in both directions. The setter calls Trim on its argument, so passing Nothing throws.
    ''' </summary>
    Public Property SearchValueProperty() As String
        Get
            Return IFolderSearchStyle.SearchValueProperty.Trim
        End Get
        Set(ByVal value As String)
            IFolderSearchStyle.SearchValueProperty = value.Trim
        End Set
    End Property

    ''' <summary>
    ''' Used as the page size for delimited-file searches, so a pane that can show more rows
    ''' requests a larger page.
    ''' </summary>
    Private Function GetMaxNodesThatWillCurrentlyFit() As Integer
        '--------------------------------------------------------------------------------
        'PURPOSE: calculate how many rows will currently fit in the treelist without
        'scrollbaring.
        '-------------------------------------------------------------------------------
        Try
            ' Subtracts the column header from the list height, divides by one row's height and
            ' drops one row. With a height of 213, a 21-pixel header and 20-pixel rows this is 9.6
            ' - 1 = 8.6, which CShort rounds to 9.
            Dim intRowsThatFit As Integer = CShort(((tlstFolders.Height - tlstFolders.ViewInfo.GetColumnPanelHeight) / tlstFolders.ViewInfo.TotalRowHeight) - 1)
            ' Capped at 50 rows per page. The floor of 1 keeps CalcPages and the page-count
            ' division in DoFolderSearch from dividing by zero.
            If intRowsThatFit > 50 Then
                intRowsThatFit = 50
            ElseIf intRowsThatFit < 1 Then
                intRowsThatFit = 1
            End If
            Return intRowsThatFit
        Catch x As Exception
            ' Any failure, such as view info that is not ready or a CShort overflow, falls back to
            ' a page of 10 rows.
            Return 10
        End Try
    End Function

#End Region

#Region " Internal "
    Private Sub barbtnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles barbtnNext.ItemClick
        '--------------------------------------------------------------------------------
        'PURPOSE:  Handles any next page requests.  Current Tag property will be 
        '          used to calculate requested page.
        '--------------------------------------------------------------------------------
        Dim UDT As PageInfo = barlblPageStatus.Tag
        ' Requests the page after the one saved by the last delimited search. CalcPages disables
        ' this button on the last page.
        DoFolderSearch(UDT.Page + 1)
    End Sub

    Private Sub barbtnPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles barbtnPrevious.ItemClick
        '--------------------------------------------------------------------------------
        'PURPOSE:  Handles any previous page requests.  Current Tag property will be 
        '          used to calculate requested page.
        '--------------------------------------------------------------------------------
        Dim UDT As PageInfo = barlblPageStatus.Tag
        ' Requests the page before the saved one. CalcPages disables this button on page 1.
        DoFolderSearch(UDT.Page - 1)
    End Sub

    ''' <summary>
    ''' Math.Ceiling over the Double quotient rounds a partial page up, so 23 rows at 10 per page
    ''' gives 3 pages.
    ''' </summary>
    Private Sub CalcPages(ByVal PageNumber As Integer, ByVal TotalRows As Integer, ByVal RowsThatFitDisplay As Integer)
        '--------------------------------------------------------------------------------
        'PURPOSE: Calculate total pages, given the size of screen area.
        '--------------------------------------------------------------------------------
        Dim intTotalPages As Integer = Math.Ceiling(TotalRows / RowsThatFitDisplay)
        barlblPageStatus.Caption = "Page " & PageNumber.ToString & " of " & intTotalPages.ToString.Trim
        ' Keeps the seek box showing the page that is actually displayed.
        BarEditItemSeekPage.EditValue = PageNumber
        ' Checks run in order: a single page disables both buttons, the last of several enables
        ' only Previous, page 1 of several enables only Next, and any middle page enables both.
        ' The single-page case must come first because page 1 of 1 also matches the last-page
        ' test.
        If (PageNumber = 1 And intTotalPages = 1) Then
            barbtnPrevious.Enabled = False
            barbtnNext.Enabled = False
        ElseIf PageNumber = intTotalPages Then
            barbtnPrevious.Enabled = True
            barbtnNext.Enabled = False
        ElseIf (PageNumber = 1 And intTotalPages > 1) Then
            barbtnPrevious.Enabled = False
            barbtnNext.Enabled = True
        Else
            barbtnPrevious.Enabled = True
            barbtnNext.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only the column header changes here. The node text follows lupIndexListProperty the next
    ''' time the list is loaded.
    ''' </summary>
    Private Sub IFolderSearchStyle_UpdateFolderDisplayOnIndexSortChange(ByVal tlstCaption As String) Handles IFolderSearchStyle.UpdateFolderDisplayOnIndexSortChange
        '--------------------------------------------------------------------------------
        'PURPOSE: changes current display to newly selected index for sorting.
        '--------------------------------------------------------------------------------
        tcolIndex1.Caption = tlstCaption.Trim
    End Sub

    ''' <summary>
    ''' Runs for the search control's event, the timer, paging and keystrokes. It always clears the
    ''' list first, then fills it according to SharedItems.DataConnType.
    ''' </summary>
    Public Sub DoFolderSearch(Optional ByVal PageNumber As Integer = 1) Handles IFolderSearchStyle.DoFolderSearch
        Try
            Me.Cursor = Cursors.WaitCursor
            tlstFolders.ClearNodes()
            Dim busFolder As New busFolders
            Dim dt As New DataTable
            ' Worked out before the list is filled. Only the delimited-file branch uses it, as the
            ' page size.
            Dim ScreenRowCount As Integer = GetMaxNodesThatWillCurrentlyFit() '----calculate current screen row count based on screen size.
            Select Case SharedItems.DataConnType
                Case SharedItems.DataConnectionType.SQLCE
                    ' Database storage has no paging and instead caps the result at the spin box
                    ' value, which the designer limits to 1 through 25000.
                    busFolder.GetFolders(CabinetIDProperty, GetSearchIndexID, SearchValueProperty, CInt(barbtnUDMaxReturnCount.EditValue), dt)
                    Dim nNewNode As TreeListNode = Nothing
                    Dim tlstNode As TreeListNode = Nothing
                    tlstFolders.BeginUnboundLoad()
                    For Each drEntry As DataRow In dt.Rows
                        ' Every node is appended at the root, so the list is flat, and
                        ' tlstFolders.Nodes holds all folders shown.
                        tlstNode = tlstFolders.AppendNode(Nothing, nNewNode)
                        ' Shows the value of the currently selected index column for this folder,
                        ' trimmed.
                        tlstNode.SetValue("tcolIndex1", drEntry("IndexID" & IFolderSearchStyle.lupIndexListProperty.ToString).ToString.Trim)
                        tlstNode.StateImageIndex = 0
                        ' The DataRow is kept so GetFolderID, double-click, focus changes and
                        ' RefreshFolderIfInList can read FolderID and other index values without
                        ' another query.
                        tlstNode.Tag = drEntry
                    Next
                    tlstFolders.EndUnboundLoad()
                    If tlstFolders.AllNodesCount = 0 Then
                        ' -1 tells the parent that no folder is selected after an empty result.
                        RaiseEvent ChangedFolder(-1)
                    Else
                        RaiseEvent ChangedFolder(GetFolderID)
                    End If
                Case SharedItems.DataConnectionType.Oracle
                    Exit Sub
                Case SharedItems.DataConnectionType.FirstFiler
                    ' Delimited-file storage returns only the requested page, sized to the rows
                    ' that fit. Each row also carries the overall TotalRows count.
                    busFolder.GetFolders(CabinetIDProperty, GetSearchIndexID, SearchValueProperty, PageNumber, ScreenRowCount, dt)
                    If dt.Rows.Count = 0 Then
                        barlblPageStatus.Caption = "Page 0 of 0"
                        barbtnNext.Enabled = False : barbtnPrevious.Enabled = False
                        ' Exit Sub inside Try still runs Finally, so the cursor is restored. In
                        ' this case ChangedFolder(-1) tells the parent no folder is selected, and
                        ' the saved PageInfo Tag is not replaced.
                        RaiseEvent ChangedFolder(-1)
                        BarEditItemSeekPage.Enabled = False : Exit Sub
                    End If
                    BarEditItemSeekPage.Enabled = True
                    ' TotalRows is read from the first row because every row of the page carries
                    ' the same total.
                    Call CalcPages(PageNumber, dt.Rows(0)("TotalRows"), ScreenRowCount)
                    ' Uses the same rounding-up formula as CalcPages, so Next, Previous and the
                    ' seek box check pages against the count the user sees.
                    Dim udt As New PageInfo : udt.Page = PageNumber : udt.TotalPages = Math.Ceiling(CInt(dt.Rows(0)("TotalRows")) / ScreenRowCount)
                    barlblPageStatus.Tag = udt

                    Dim nNewNode As TreeListNode = Nothing
                    Dim tlstNode As TreeListNode = Nothing
                    tlstFolders.BeginUnboundLoad()
                    For Each drEntry As DataRow In dt.Rows
                        tlstNode = tlstFolders.AppendNode(Nothing, nNewNode)
                        tlstNode.SetValue("tcolIndex1", drEntry("IndexID" & IFolderSearchStyle.lupIndexListProperty.ToString).ToString.Trim)
                        tlstNode.StateImageIndex = 0
                        tlstNode.Tag = drEntry
                    Next
                    tlstFolders.EndUnboundLoad()
                    If tlstFolders.AllNodesCount = 0 Then
                        RaiseEvent ChangedFolder(-1)
                    Else
                        RaiseEvent ChangedFolder(GetFolderID)
                    End If
            End Select
        Catch ex As Exception
            ' Restores the cursor before the message box, so the box does not show under a wait
            ' cursor.
            Me.Cursor = Cursors.Default
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Must run after GetCabinetInfo, because the names are stored under CabInfo.DisplayIdx.
    ''' Failures are swallowed, and the search control keeps whatever it had before.
    ''' </summary>
    Public Sub LoadIndexList()
        '--------------------------------------------------------------------------------
        'PURPOSE: Load current cabinet index names for searching.
        '--------------------------------------------------------------------------------
        Try
            dtIndexNames = New DataTable
            Dim busCab As New busCabinets
            busCab.GetCabinetIndexNames(CabinetIDProperty, dtIndexNames)
            ' Hands the cabinet's index names to the search control, under the cabinet's
            ' DisplayIdx.
            IFolderSearchStyle.lupIndexDataTableProperty(CabInfo.DisplayIdx) = dtIndexNames
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs on construction, on cabinet switch, after a create and after every delete attempt, so
    ''' the count follows changes made from this panel.
    ''' </summary>
    Private Sub GetCabinetFolderCount()
        '--------------------------------------------------------------------------------
        'Purpose: Gets folder count of folders in cabinet.
        '--------------------------------------------------------------------------------
        Try
            Dim busFolder As New busFolders()
            Dim intCount As Integer = busFolder.GetCabinetFolderCount(CabinetID)
            ' Zero is handled on its own because the custom format "#,#" renders 0 as an empty
            ' string.
            If intCount = 0 Then
                BarStaticItemFolCount.Caption = "No Folders Found."
            Else
                ' Adds group separators, so 12345 shows as "Folder Count: 12,345" with the current
                ' culture's separator.
                BarStaticItemFolCount.Caption = String.Format("Folder Count: {0:#,#}", intCount)
            End If
        Catch ex As Exception
            ' Any failure from the count query is shown as Unknown rather than being reported.
            BarStaticItemFolCount.Caption = "Folder Count: Unknown"
        End Try
    End Sub

#End Region

#Region " Events Raised "
    '--------------------------------------------------------------------------------
    'Purpose: Function to let parent know that one or more of its' indexes has been
    '         changed.
    '--------------------------------------------------------------------------------
    Public Event RefreshFolderIndexes(ByVal FolderID As Integer)

    '--------------------------------------------------------------------------------
    'Purpose: Event to let parent owner know, a new Folder has been selected in
    '         the treelist.
    '--------------------------------------------------------------------------------
    Public Event ChangedFolder(ByVal FolderID As Integer)

    '--------------------------------------------------------------------------------
    'Purpose: Event to let parent know that someone wishes to open all the documents
    '         within the selected folder.
    '--------------------------------------------------------------------------------
    Public Event OpenFolder(ByVal FolderID As Integer)

    Private Sub tlstFolders_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlstFolders.DoubleClick
        '--------------------------------------------------------------------------------
        'PURPOSE: Initiate a openfolder request.
        '--------------------------------------------------------------------------------
        If tlstFolders.FocusedNode Is Nothing OrElse tlstFolders.FocusedNode.Tag Is Nothing Then Exit Sub
        ' Passes the FolderID of the focused row so the parent can open that folder's documents.
        RaiseEvent OpenFolder(CType(CType(tlstFolders.FocusedNode.Tag, DataRow).Item("FolderID"), Integer))
    End Sub

    Private Sub tlstFolders_FocusedNodeChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles tlstFolders.FocusedNodeChanged
        '--------------------------------------------------------------------------------
        'PURPOSE: Focus has changed.  Let subscriber know that they might want to
        'refresh.
        '--------------------------------------------------------------------------------
        Try
            ' When focus moves to no node, as when the list is cleared, the Node or its Tag is
            ' Nothing and the cast throws. The exception is swallowed and no event is raised.
            RaiseEvent ChangedFolder(CType(CType(e.Node.Tag, DataRow).Item("FolderID"), Integer))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnSearchQuery_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyData = Keys.Return Then
            DoFolderSearch(1)
        End If
    End Sub

    ''' <summary>
    ''' The first search is not run here. It is deferred to Timer1, which fires after its 1000 ms
    ''' interval.
    ''' </summary>
    Private Sub ucFolderList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Closes the whole application, not just this panel.
    ''' </summary>
    Private Sub barbtnExitApplication_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnExitApplication.ItemClick
        Application.Exit()
    End Sub

#End Region

#Region " Constructor "

    ''' <summary>
    ''' The order is required: the controls must exist before the search control is docked into
    ''' them, the cabinet ID must be set before the lookups use it, and CabInfo must be loaded
    ''' before LoadIndexList reads DisplayIdx.
    ''' </summary>
    Public Sub New(ByVal CabinetID As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        StandaloneBarDockControl1.Dock = DockStyle.Bottom : tlstFolders.Dock = DockStyle.Fill : tlstFolders.BringToFront()
        IFolderSearchStyle = New ucFolderListSearchStyleB
        IFolderSearchStyle.Dock = DockStyle.Fill
        ' Panel2 is the fixed lower pane of the vertical split, with a minimum height of 46, so
        ' the search control keeps its height when the panel is resized.
        SplitContainerControl1.Panel2.Controls.Add(IFolderSearchStyle)
        ' The CabinetID parameter shadows the field of the same name, so the field is set through
        ' the property.
        Me.CabinetIDProperty = CabinetID
        Call GetCabinetInfo()
        Call LoadIndexList()
        Call GetCabinetFolderCount()

        ' Storage types not listed here keep the designer defaults, and every paging and max-count
        ' item stays visible.
        Select Case SharedItems.DataConnType
            ' Database searches are not paged, so the paging items are hidden and the max-match
            ' spin box is shown instead.
            Case SharedItems.DataConnectionType.SQLCE
                barlblPageStatus.Visibility = BarItemVisibility.Never
                barbtnNext.Visibility = BarItemVisibility.Never
                barbtnPrevious.Visibility = BarItemVisibility.Never
                BarEditItemSeekPage.Visibility = BarItemVisibility.Never
                barlblPageStatus.Visibility = BarItemVisibility.Never
                bartxtMaxfolderMatches.Visibility = BarItemVisibility.Always
                barbtnUDMaxReturnCount.Visibility = BarItemVisibility.Always
                '----set to original value seen in constituents.
                barbtnUDMaxReturnCount.EditValue = SharedItems.MaxReturnCountForSQL
            ' Delimited-file searches are paged by screen rows, so the paging items are shown and
            ' the max-match items are hidden.
            Case SharedItems.DataConnectionType.FirstFiler
                barlblPageStatus.Visibility = BarItemVisibility.Always
                barbtnNext.Visibility = BarItemVisibility.Always
                barbtnPrevious.Visibility = BarItemVisibility.Always
                BarEditItemSeekPage.Visibility = BarItemVisibility.Always
                barlblPageStatus.Visibility = BarItemVisibility.Always
                bartxtMaxfolderMatches.Visibility = BarItemVisibility.Never
                barbtnUDMaxReturnCount.Visibility = BarItemVisibility.Never
        End Select
    End Sub

#End Region

#Region " Folder toolstrip "
    Public Sub SwitchCabinets(ByVal NewCabinetID As Integer)
        '--------------------------------------------------------------------------------
        'PURPOSE: Clear out current folder list and load new stuff relating to new cabinet.
        'Sets timer that will fire a tick that will ultimately load the folders for the newly
        'selected page.
        '--------------------------------------------------------------------------------
        Try
            ' Repeats the constructor's loading order for the new cabinet, then re-arms the
            ' one-shot timer so the list reloads page 1 after the interval instead of at once. Any
            ' failure is swallowed.
            CabinetIDProperty = NewCabinetID : Call GetCabinetInfo() : Call LoadIndexList() : Call GetCabinetFolderCount() : Timer1.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub GetCabinetInfo()
        '--------------------------------------------------------------------------------
        'PURPOSE: Get the current cabients info.
        '--------------------------------------------------------------------------------
        Try
            ' On failure CabInfo keeps its previous value, so LoadIndexList then uses that
            ' cabinet's DisplayIdx.
            Dim busCab As New busCabinets : CabInfo = busCab.GetCabinetInfo(CabinetIDProperty)
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
        End Try
    End Sub

#End Region

#Region " Edit "
    ''' <summary>
    ''' F2 and Delete act on the focused folder. Arrow, page, Home and End keys are left to the tree
    ''' list for moving between folders. Every other key becomes a new search for page 1.
    ''' </summary>
    Private Sub tlstFolders_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tlstFolders.KeyDown
        '--------------------------------------------------------------------------------
        'PURPOSE: Allow user to use the keyboard to navigate through list.
        '--------------------------------------------------------------------------------
        Try
            Select Case True
                Case e.KeyCode = Keys.F2 : Call EditSelectedFolder()
                Case e.KeyCode = Keys.Delete : Call DeleteFolder()
                Case e.KeyCode >= Keys.PageUp AndAlso e.KeyCode <= Keys.Down
                Case Else
                    ' The key's enum name in lower case becomes the search text, so A gives "a"
                    ' and the 5 key above the letters gives "d5".
                    IFolderSearchStyle.SearchValueProperty = e.KeyCode.ToString.ToLower
                    IFolderSearchStyle.SelectSearchBox() : DoFolderSearch(1)
            End Select
        Catch x As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Left clicks are left to the tree list. Only a plain right click on a cell, with at most one
    ''' row selected, moves the selection to the clicked row.
    ''' </summary>
    Private Sub tlstFolders_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tlstFolders.MouseDown
        '--------------------------------------------------------------------------------
        'PURPOSE: User can right click to select item and expose the menu to the item
        'as well.
        '--------------------------------------------------------------------------------
        Try
            Dim tl As TreeList = CType(sender, TreeList)
            Dim hi As TreeListHitInfo = tl.CalcHitInfo(New Point(e.X, e.Y))
            '----------Don't continue if one doesn't click on a node.
            If hi.HitInfoType <> HitInfoType.Cell Then Exit Sub
            '----------Allow multiple selection when no Ctrl has been pressed, meaning
            '----------we want to select an item by right clicking it, that's all.
            If (((Control.ModifierKeys And Keys.Control) <> Keys.Control) And _
                e.Button = Windows.Forms.MouseButtons.Right And _
                tlstFolders.Selection.Count <= 1) Then
                ' Replaces the selection and focus with the clicked node so Edit and Delete act on
                ' the row that was right-clicked. Focusing it also raises ChangedFolder through
                ' FocusedNodeChanged.
                tlstFolders.Selection.Clear()
                tl.SetFocusedNode(hi.Node)
                tlstFolders.FocusedNode = hi.Node
                tlstFolders.Selection.Add(hi.Node)
            End If
        Catch x As Exception
        End Try
    End Sub

    Private Sub barbtnUDMaxReturnCount_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles barbtnUDMaxReturnCount.EditValueChanged
        '--------------------------------------------------------------------------------
        'PURPOSE: Capture max match value change for update on next operation
        '--------------------------------------------------------------------------------
        Try
            ' Written to the shared setting so the limit survives cabinet switches and new panels.
            ' DoFolderSearch itself reads the spin box value directly.
            SharedItems.MaxReturnCountForSQL = barbtnUDMaxReturnCount.EditValue
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BarStaticItemFolCount_ItemDoubleClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarStaticItemFolCount.ItemDoubleClick
    End Sub

#End Region
#Region " Folder List "

#Region " Ribbon Bar Folder Stuff "
    ''' <summary>
    ''' Opens the add/edit form in add mode. After OK, the list is reloaded to show folders matching
    ''' the new folder's value for the current search index.
    ''' </summary>
    Private Sub barbtnCreateFolder_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnCreateFolder.ItemClick
        '--------------------------------------------------------------------------------
        'PURPOSE: Enables user to add index info to a new folder.
        '--------------------------------------------------------------------------------
        Try
            Dim frm As New frmAddEditFolder(CabinetIDProperty, False)
            If frm.ShowDialog() = DialogResult.OK Then
                '----------Refresh tree display if SearchStyleB is current and reselect node.
                Try
                    tlstFolders.ClearNodes()
                    Dim busFolder As New busFolders : Dim dt As New DataTable
                    ' Indexes the form by the current search index ID to get the new folder's
                    ' value for that index. The paged overload for page 1 is used whatever the
                    ' storage type, and the search box and page status are left unchanged.
                    busFolder.GetFolders(CabinetIDProperty, GetSearchIndexID, frm(GetSearchIndexID).Trim, 1, GetMaxNodesThatWillCurrentlyFit, dt)
                    Dim nNewNode As TreeListNode = Nothing
                    Dim tlstNode As TreeListNode = Nothing
                    tlstFolders.BeginUnboundLoad()
                    For Each drEntry As DataRow In dt.Rows
                        tlstNode = tlstFolders.AppendNode(Nothing, nNewNode)
                        tlstNode.SetValue("tcolIndex1", drEntry("IndexID" & IFolderSearchStyle.lupIndexListProperty.ToString).ToString.Trim)
                        tlstNode.StateImageIndex = 0 : tlstNode.Tag = drEntry
                    Next

                    ' Refreshes the cabinet count after the add and tells the parent which folder
                    ' now has focus. If no node is focused, GetFolderID gives 0.
                    tlstFolders.EndUnboundLoad() : GetCabinetFolderCount() : RaiseEvent ChangedFolder(GetFolderID)

                Catch ex As Exception
                    XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            End If
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Only the displayed cell of the matching node is updated. The node's Tag still refers to the
    ''' row loaded by the last search.
    ''' </summary>
    Public Sub RefreshFolderIfInList(ByVal FolderID As Integer)
        '--------------------------------------------------------------------------------
        'PURPOSE: Public Routine.  Cycles though current Treelist and refreshes it
        'for folderid param.  This is caused when a renamed folder, refreshes the
        'tlist.
        '--------------------------------------------------------------------------------
        Try
            ' Nodes covers every folder shown, because searches append all nodes at the root.
            For Each nde As TreeListNode In tlstFolders.Nodes
                If CInt(CType(nde.Tag, DataRow).Item("FolderID")) = FolderID Then
                    Dim dt As New DataTable : Dim busFolder As New busFolders
                    ' Requests the folder's current row so its new index value can be shown. The
                    ' first row of the result is used.
                    busFolder.GetFolder(CabinetIDProperty, FolderID, dt)
                    nde.SetValue("tcolIndex1", dt.Rows(0)("IndexID" & IFolderSearchStyle.lupIndexListProperty.ToString).ToString.Trim)
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Toolbar and Delete-key deletes share one path, so both ask for the same two confirmations.
    ''' </summary>
    Private Sub barbtnDeleteFolder_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnDeleteFolder.ItemClick
        '--------------------------------------------------------------------------------
        'PURPOSE: Deletes a folder with documents, not replicating code to
        'to do this, calls a private proced for da job.
        '--------------------------------------------------------------------------------
        Call DeleteFolder()
    End Sub

    Private Sub DeleteFolder()
        '--------------------------------------------------------------------------------
        'PURPOSE: Deletes a folder with documents Waring, does the job without asking much.
        '--------------------------------------------------------------------------------
        Try
            ' Two separate Yes/No prompts must both be answered Yes before anything is deleted.
            If MessageBox.Show("Are you sure you want to delete the seleted folder?", _
                               SharedItems.MsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                               DialogResult.No Then Exit Sub
            '--------Ask again
            If MessageBox.Show("Are you really sure you want to delete the seleted folder?", _
                               SharedItems.MsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                               DialogResult.No Then Exit Sub
            Dim blFolders As New busFolders
            ' Deletes the focused folder. If no folder is focused, GetFolderID gives 0.
            If blFolders.DeleteFolder(CabinetID, GetFolderID) = True Then
                '---------Remove node from tree.
                tlstFolders.Nodes.Remove(tlstFolders.FocusedNode)
                ' When the last shown folder is gone, the search text is cleared and page 1 is
                ' reloaded, so the list shows the cabinet's folders again instead of staying
                ' empty.
                If tlstFolders.AllNodesCount = 0 Then
                    SearchValueProperty = String.Empty
                    DoFolderSearch(1)
                End If
            End If
            ' Runs whether or not the delete succeeded, so the count is always requeried.
            GetCabinetFolderCount()
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub Importer()
        '--------------------------------------------------------------------------------
        'PURPOSE: Used to export delimeted files from SQL.
        '--------------------------------------------------------------------------------
        Try
            Dim busOther As New busOther
            Dim userid As Integer = SharedItems.UserID
            Dim IDIndex As Integer = 504
            Dim strNextSQLStatement As String
            Do
                strNextSQLStatement = String.Format("insert into folders1 (CreatedBy,IndexID1,IndexID2,IndexID3) values ({0},'testing{1}','testing{2}','testing{3}')", userid.ToString, (IDIndex + 1).ToString, (IDIndex + 2).ToString, (IDIndex + 3).ToString)
                busOther.DoGenericSQLFillDatatable(strNextSQLStatement, Nothing)
                '---TRIP it up
                IFolderSearchStyle.btnSearchTextProperty = IDIndex.ToString
                Application.DoEvents()

                IDIndex += 1
            Loop While IDIndex <= 65000
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub


    ''' <summary>
    ''' Opens the add/edit form in edit mode for the focused folder. On OK it only raises
    ''' RefreshFolderIndexes, and this list's text is updated only when the parent calls back, for
    ''' example through RefreshFolderIfInList.
    ''' </summary>
    Private Sub EditSelectedFolder()
        '--------------------------------------------------------------------------------
        'PURPOSE: Enables user to edit indexes on selected folder.
        '--------------------------------------------------------------------------------
        Try
            Dim frm As New frmAddEditFolder(CabinetIDProperty, True) : frm.FolderIDProperty = GetFolderID
            If frm.ShowDialog() = DialogResult.OK Then
                RaiseEvent RefreshFolderIndexes(GetFolderID)
            End If
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Shares one path with the F2 key in tlstFolders_KeyDown.
    ''' </summary>
    Private Sub barbtnEditFolder_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnEditFolder.ItemClick
        EditSelectedFolder()
    End Sub

    Private Sub UpdateFolderDisplayOnIndexSortChange()
        '--------------------------------------------------------------------------------
        'PURPOSE: changes current display to newly selected index for sorting.
        '--------------------------------------------------------------------------------
        For Each nde As TreeListNode In tlstFolders.Nodes
            nde.SetValue("tcolIndex1", CType(nde.Tag, DataRow).Item("IndexID" & IFolderSearchStyle.lupIndexListProperty.ToString).ToString.Trim())
        Next
    End Sub

#End Region
#End Region

#Region " Timer "
    ''' <summary>
    ''' The timer is disabled before the search. This makes each arming a single deferred load, and
    ''' a message box shown during the search cannot let another tick start a second one.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        '--------------------------------------------------------------------------------
        'PURPOSE: Timer tick used to search for the selected cabinet. Sets the
        'default page to 1.  
        '--------------------------------------------------------------------------------
        Timer1.Enabled = False : DoFolderSearch(1)
    End Sub
#End Region

#Region " Navigation bar control "
    ''' <summary>
    ''' Jumps to the page typed in the seek box. Negative entries are made positive, so -3 with 5
    ''' pages loads page 3, while 0, 6 or anything beyond the saved TotalPages is ignored.
    ''' </summary>
    Private Sub RepositoryItemButtonEdit1_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryItemButtonEdit1.ButtonClick
        '--------------------------------------------------------------------------------
        'PURPOSE:  Handles setting next results page.  NOTE: Absolute value
        '--------------------------------------------------------------------------------
        Try
            ' Text that is not a number makes CInt throw, and the exception is swallowed, so
            ' nothing happens.
            Dim v As Integer = CInt(CType(sender, ButtonEdit).EditValue)
            ' Before any delimited search has run, the Tag gives TotalPages 0, so every entry
            ' exits here or at the zero check.
            If Math.Abs(v) > CType(barlblPageStatus.Tag, PageInfo).TotalPages Then Exit Sub
            '---make absolute value
            If Math.Abs(v) <= 0 Then Exit Sub
            DoFolderSearch(Math.Abs(v))
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
