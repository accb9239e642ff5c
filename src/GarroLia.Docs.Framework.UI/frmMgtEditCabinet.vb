Imports DevExpress.XtraEditors
Imports GarroLia.Docs.Framework.Business
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports GarroLia.Docs.Framework.Core

Public Class frmMgtEditCabinet
    Inherits DevExpress.XtraEditors.XtraForm
    ''' <summary>
    ''' Id of the cabinet being edited; the caller must set it through CabinetIDProperty before the
    ''' form loads, because loading and every save step read it.
    ''' </summary>
    Private CabinetID As Integer

    ''' <summary>
    ''' Dirty flags decide which parts btnSave_Click writes back: each is set by an edit and all
    ''' three are cleared at the end of Load.
    ''' </summary>
    Dim IndexesDirty As Boolean
    Dim CabinetNameIsDirty As Boolean
    Dim TabsDirty As Boolean

#Region "Public Members/Properties"
    Public Property CabinetIDProperty() As Integer
        Get
            Return CabinetID
        End Get
        Set(ByVal value As Integer)
            CabinetID = value
        End Set
    End Property

    ''' <summary>
    ''' Trims in both directions, so surrounding spaces never reach the caller or the text box; the
    ''' setter needs a non-Nothing value because Trim is called on it.
    ''' </summary>
    Public Property CabinetNameProperty() As String
        Get
            Return txtCabinetName.Text.Trim
        End Get
        Set(ByVal value As String)
            txtCabinetName.Text = value.Trim
        End Set
    End Property

#End Region

#Region "Form Level Events"
    ''' <summary>
    ''' Only the first selected node is considered; removal affects just the tree, and the database
    ''' row is deleted at save time when DeleteIndexes finds its IndexID missing from the tree.
    ''' </summary>
    Private Sub btnDeleteIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteIndex.Click
        Try
            If tlstIndexes.Selection.Count > 0 Then
                'Can't delete unique index
                If tlstIndexes.Selection.Item(0).Tag IsNot Nothing Then
                    ' A node whose Tag text is "UniqueID" is refused before the type check runs.
                    If tlstIndexes.Selection.Item(0).Tag.ToString = "UniqueID" Then
                        XtraMessageBox.Show("You cannot delete the unique index.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
                'Can't delete an autoid index
                If tlstIndexes.Selection.Item(0).GetDisplayText("tcolType").Trim = "AutoID" Then
                    XtraMessageBox.Show("You cannot delete an AutoID index.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                tlstIndexes.Nodes.Remove(tlstIndexes.Selection.Item(0))
                IndexesDirty = True
            End If
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub btnMoveIndexUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveIndexUp.Click
        Try
            If tlstIndexes.Selection.Count > 0 Then
                ' Position is taken among the root nodes; the first node (index 0) cannot move up.
                If tlstIndexes.Nodes.IndexOf(tlstIndexes.Selection.Item(0)) > 0 Then
                    Dim i As Integer = tlstIndexes.Nodes.IndexOf(tlstIndexes.Selection.Item(0))
                    ' SetNodeIndex moves the node one place earlier, e.g. from 2 to 1; the new
                    ' order is persisted by SetIndexOrder on save.
                    tlstIndexes.SetNodeIndex(tlstIndexes.Selection.Item(0), i - 1)
                    IndexesDirty = True
                End If
            End If
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub btnMoveIndexDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveIndexDown.Click
        Try
            If tlstIndexes.Selection.Count > 0 Then
                ' Compares against the last root node's index, e.g. with three nodes a node at 1
                ' may move to 2 but one at 2 stays put.
                If tlstIndexes.Nodes.IndexOf(tlstIndexes.Selection.Item(0)) < tlstIndexes.Nodes.IndexOf(tlstIndexes.Nodes.LastNode) Then
                    Dim i As Integer = tlstIndexes.Nodes.IndexOf(tlstIndexes.Selection.Item(0))
                    tlstIndexes.SetNodeIndex(tlstIndexes.Selection.Item(0), i + 1)
                    IndexesDirty = True
                End If
            End If
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a root node with an empty name and a "String" type, in column order; the marker tag
    ''' tells CreateNewIndexes which type to create on save.
    ''' </summary>
    Private Sub barbtnAddString_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnAddString.ItemClick
        Dim trNode As TreeListNode = Nothing
        Dim trNode2 As TreeListNode = tlstIndexes.AppendNode(New Object() {"", "String"}, trNode)
        trNode2.Tag = "<<<NEWINDEX_STRING>>>"
        tlstIndexes.FocusedNode = trNode2
        ' Focusing the new node and opening its editor lets the user type the name straight away.
        tlstIndexes.ShowEditor()
        IndexesDirty = True
    End Sub
    Private Sub batbtnAddNumeric_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles batbtnAddNumeric.ItemClick
        Dim trNode As TreeListNode = Nothing
        Dim trNode2 As TreeListNode = tlstIndexes.AppendNode(New Object() {"", "Numeric"}, trNode)
        trNode2.Tag = "<<<NEWINDEX_NUMERIC>>>"
        tlstIndexes.FocusedNode = trNode2
        tlstIndexes.ShowEditor()
        IndexesDirty = True
    End Sub
    Private Sub barbtnDateTime_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnDateTime.ItemClick
        Dim trNode As TreeListNode = Nothing
        Dim trNode2 As TreeListNode = tlstIndexes.AppendNode(New Object() {"", "DateTime"}, trNode)
        trNode2.Tag = "<<<NEWINDEX_DATETIME>>>"
        tlstIndexes.FocusedNode = trNode2
        tlstIndexes.ShowEditor()
        IndexesDirty = True
    End Sub
    ''' <summary>
    ''' A cabinet may hold at most one AutoID index, so the tree is scanned for an AutoID type
    ''' before another is added.
    ''' </summary>
    Private Sub barbtnAutoID_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnAutoID.ItemClick
        Dim AutoIDExists As Boolean = False
        For Each trN As TreeListNode In tlstIndexes.Nodes
            If trN.GetDisplayText("tcolType").Trim = "AutoID" Then
                AutoIDExists = True
                XtraMessageBox.Show("You can only have one AutoID index per cabinet.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit For
            End If
        Next
        If AutoIDExists = False Then
            Dim trNode As TreeListNode = Nothing
            Dim trNode2 As TreeListNode = tlstIndexes.AppendNode(New Object() {"", "AutoID"}, trNode)
            trNode2.Tag = "<<<NEWINDEX_AUTOID>>>"
            tlstIndexes.FocusedNode = trNode2
            tlstIndexes.ShowEditor()
            IndexesDirty = True
        End If

    End Sub
    ''' <summary>
    ''' Loads the saved indexes into tlstIndexes, tagging each node with its integer IndexID; that
    ''' integer tag is how later steps tell saved indexes from new ones, whose tags are marker
    ''' strings.
    ''' </summary>
    Private Sub GetIndexNames()
        Dim objCabinets As New busCabinets
        Dim dtIndexNames As New DataTable
        objCabinets.GetCabinetIndexNames(CabinetIDProperty, dtIndexNames)

        Dim trNode As TreeListNode = Nothing
        Dim trN As TreeListNode
        For Each dr As DataRow In dtIndexNames.Rows
            trN = tlstIndexes.AppendNode(Nothing, trNode)
            trN.SetValue("tcolIndexName", dr.Item("Name").ToString.Trim)
            trN.Tag = CType(dr.Item("IndexID"), Integer)
            ' Stored type codes map to labels as 0 String, 1 Numeric, 2 AutoID, 3 DateTime; any
            ' other code is shown as String. The same codes are passed back when CreateNewIndexes
            ' adds an index.
            Select Case CType(dr.Item("Type"), Byte)
                Case SharedItems.DataTypeFields.TEXT
                    trN.SetValue("tcolType", "String")
                Case SharedItems.DataTypeFields.NUMERIC
                    trN.SetValue("tcolType", "Numeric")
                Case SharedItems.DataTypeFields.INTEGER
                    trN.SetValue("tcolType", "AutoID")
                Case SharedItems.DataTypeFields.DATE
                    trN.SetValue("tcolType", "DateTime")
                Case Else
                    trN.SetValue("tcolType", "String")
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Fills tlstDocTabs from the saved sub folders, tagging each node with its integer TabID so
    ''' DoesTabExistInTree and RenameTabs can match it to its row.
    ''' </summary>
    Private Sub GetTabs()
        Dim objTabs As New busTabs
        Dim dtTabs As New DataTable
        objTabs.GetTabs(CabinetIDProperty, dtTabs)

        Dim trNode As TreeListNode = Nothing
        Dim trN As TreeListNode
        For Each dr As DataRow In dtTabs.Rows
            trN = tlstDocTabs.AppendNode(Nothing, trNode)
            trN.SetValue("tcolTabName", dr.Item("Name").ToString.Trim)
            trN.Tag = CType(dr.Item("TabID"), Integer)
        Next
    End Sub
    ''' <summary>
    ''' If either load fails, the message is shown and the form is closed; the Finally block still
    ''' runs, so the dirty flags always start cleared.
    ''' </summary>
    Private Sub frmMgtEditCabinet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            'Get Index information
            GetIndexNames()
            GetTabs()
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Finally
            CabinetNameIsDirty = False
            IndexesDirty = False
            TabsDirty = False
        End Try
    End Sub
    ''' <summary>
    ''' The button only opens its popup menu; the menu items perform the actual adds.
    ''' </summary>
    Private Sub btnAddIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddIndex.Click
        btnAddIndex.ShowDropDown()
    End Sub
    ''' <summary>
    ''' New sub folders get the marker tag so AddTabs creates them on save; until then they exist
    ''' only in the tree.
    ''' </summary>
    Private Sub btnAddTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddTab.Click
        Dim trNode As TreeListNode = Nothing
        Dim trNode2 As TreeListNode = tlstDocTabs.AppendNode(Nothing, trNode)
        trNode2.Tag = "<<<NEWTAB>>>"
        tlstDocTabs.FocusedNode = trNode2
        tlstDocTabs.ShowEditor()
        TabsDirty = True
    End Sub
    ''' <summary>
    ''' The user must confirm twice before the selected node is removed; the removal takes effect in
    ''' the database only when the form is saved.
    ''' </summary>
    Private Sub btnDeleteTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteTab.Click
        Try
            'Ask user to confirm delete
            If XtraMessageBox.Show("If this tab contains documents, the links to the documents will be lost. Do you wish to continue with the delete?", SharedItems.MsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                If XtraMessageBox.Show("If this tab contains documents, the links to the documents will be lost. Are you sure you wish to continue with the delete? The save cannot be reversed without a backup.", SharedItems.MsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                    If tlstDocTabs.Selection.Count > 0 Then
                        tlstDocTabs.Nodes.Remove(tlstDocTabs.Selection.Item(0))
                        TabsDirty = True
                    End If
                End If
            End If
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Rereads the saved sub folders, then deletes, renames and adds in that order by comparing
    ''' those rows with the tree; errors are passed on to btnSave_Click, which shows them and
    ''' leaves the dialog open.
    ''' </summary>
    Private Sub SaveTabChanges()
        Try
            Dim busT As New busTabs
            Dim dtTabs As New DataTable
            busT.GetTabs(CabinetIDProperty, dtTabs)
            'Start deleting Tabs
            DeleteTabs(dtTabs, busT)
            'Start renaming Tabs
            RenameTabs(dtTabs, busT)
            'Start creating new Tabs
            AddTabs(dtTabs, busT)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Only nodes still carrying the marker tag are created; each is added under the current
    ''' cabinet with its trimmed display name.
    ''' </summary>
    Private Sub AddTabs(ByRef dtTabs As DataTable, ByRef busT As busTabs)
        Dim trN As TreeListNode
        For Each trN In tlstDocTabs.Nodes
            If trN.Tag.ToString = "<<<NEWTAB>>>" Then
                busT.CreateTab(CabinetIDProperty, trN.GetDisplayText("tcolTabName").Trim)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Nodes with integer tags are matched to their saved row by TabID, and RenameTab is called
    ''' only when the trimmed names differ, e.g. "Letters" against "Letters " makes no call.
    ''' </summary>
    Private Sub RenameTabs(ByRef dtTabs As DataTable, ByRef busT As busTabs)
        Dim trN As TreeListNode
        Dim drows() As DataRow
        For Each trN In tlstDocTabs.Nodes
            If TypeOf trN.Tag Is Integer Then
                drows = dtTabs.Select("TabID = " & trN.Tag.ToString)
                If drows.Length > 0 Then
                    If drows(0)("Name").ToString.Trim = trN.GetDisplayText("tcolTabName").Trim Then
                        Continue For
                    Else
                        busT.RenameTab(trN.GetDisplayText("tcolTabName").Trim, CInt(trN.Tag))
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Any saved row whose TabID has no matching integer tag in the tree was deleted by the user,
    ''' so it is deleted through busTabs.
    ''' </summary>
    Private Sub DeleteTabs(ByRef dtTabs As DataTable, ByRef busT As busTabs)
        Dim drow As DataRow
        For Each drow In dtTabs.Rows
            If DoesTabExistInTree(CType(drow("TabID"), Integer)) Then
                Continue For
            Else
                busT.DeleteTab(CType(drow("TabID"), Integer))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Linear scan of the root nodes; marker-tagged nodes are skipped because only integer tags can
    ''' match a saved TabID.
    ''' </summary>
    Private Function DoesTabExistInTree(ByVal TabID As Integer) As Boolean
        Dim TabExists As Boolean = False
        For Each trN As TreeListNode In tlstDocTabs.Nodes
            If TypeOf trN.Tag Is Integer Then
                If CType(trN.Tag, Integer) = TabID Then
                    TabExists = True
                    Exit For
                End If
            End If
        Next
        Return TabExists
    End Function
    ''' <summary>
    ''' Order matters: SetIndexOrder casts every node tag to Integer, so CreateNewIndexes must first
    ''' replace the marker tags with the new IndexIDs. This method has no handler of its own, so a
    ''' failure goes to btnSave_Click's catch.
    ''' </summary>
    Private Sub SaveIndexChanges()
        ' Start deleting Cabinet Indexes
        DeleteIndexes()
        'Start renaming Cabinet Indexes
        RenameIndexes()
        'Start creating new Indexes
        CreateNewIndexes()
        'Set Index order
        SetIndexOrder()
    End Sub
    ''' <summary>
    ''' Deletes every saved index whose IndexID no longer appears as an integer tag in the tree.
    ''' </summary>
    Private Sub DeleteIndexes()
        Dim objCabinets As New busCabinets
        Dim dtIndexNames As New DataTable
        objCabinets.GetCabinetIndexNames(CabinetIDProperty, dtIndexNames)
        For Each dr As DataRow In dtIndexNames.Rows
            If DoesIndexExistInTree(CType(dr.Item("IndexID"), Integer)) Then
                Continue For
            Else
                objCabinets.DeleteIndexes(CabinetIDProperty, CType(dr.Item("IndexID"), Integer))
            End If
        Next
    End Sub
    Private Function DoesIndexExistInTree(ByVal IndexID As Integer) As Boolean
        Dim IndexExists As Boolean = False
        For Each trN As TreeListNode In tlstIndexes.Nodes
            If TypeOf trN.Tag Is Integer Then
                If CType(trN.Tag, Integer) = IndexID Then
                    IndexExists = True
                    Exit For
                End If
            End If
        Next
        Return IndexExists
    End Function
    ''' <summary>
    ''' For each saved row, the inner loop finds the node with the same IndexID; IsNumeric skips
    ''' marker-tagged new nodes, and Exit For leaves only the inner loop once the match is handled.
    ''' </summary>
    Private Sub RenameIndexes()
        Dim objCabinets As New busCabinets
        Dim dtIndexNames As New DataTable
        objCabinets.GetCabinetIndexNames(CabinetIDProperty, dtIndexNames)

        For Each dr As DataRow In dtIndexNames.Rows
            For Each trN As TreeListNode In tlstIndexes.Nodes
                If IsNumeric(trN.Tag) Then
                    If CType(dr.Item("IndexID"), Integer) = CType(trN.Tag, Integer) Then
                        ' Names are compared after trimming, so only a real text change triggers
                        ' RenameIndex.
                        If trN.GetDisplayText("tcolIndexName").Trim = dr.Item("Name").ToString.Trim Then
                            'Just go to the next node as no rename is required
                            Exit For
                        Else
                            'No need to check for AutoID as the renaming for AutoID will not be enabled in the tree
                            objCabinets.RenameIndex(trN.GetDisplayText("tcolIndexName").Trim, CType(trN.Tag, Integer))
                            Exit For
                        End If
                    End If
                End If
            Next
        Next
    End Sub
    Private Sub CreateNewIndexes()
        Dim objCabinets As New busCabinets
        Dim trN As TreeListNode
        For Each trN In tlstIndexes.Nodes
            ' Each marker tag is replaced by the IndexID that AddCabinetIndex returns, so the node
            ' is treated as saved from then on; a folder column of the same type code is added for
            ' the index's data.
            If trN.Tag.ToString.Trim.StartsWith("<<<NEWINDEX") Then
                Dim strTag As String = trN.Tag.ToString.Trim
                Select Case strTag
                    Case "<<<NEWINDEX_STRING>>>"
                        'Create as a string type index
                        trN.Tag = objCabinets.AddCabinetIndex(CabinetIDProperty, trN.GetDisplayText("tcolIndexName").Trim, 0, SharedItems.DataTypeFields.TEXT)
                        'Also add a column on the folder table to store the data
                        objCabinets.AddFolderColumn(CabinetIDProperty, CInt(trN.Tag), SharedItems.DataTypeFields.TEXT)
                    Case "<<<NEWINDEX_NUMERIC>>>"
                        'Create as a numeric type index
                        trN.Tag = objCabinets.AddCabinetIndex(CabinetIDProperty, trN.GetDisplayText("tcolIndexName").Trim, 0, SharedItems.DataTypeFields.NUMERIC)
                        'Also add a column on the folder table to store the data
                        objCabinets.AddFolderColumn(CabinetIDProperty, CInt(trN.Tag), SharedItems.DataTypeFields.NUMERIC)
                    Case "<<<NEWINDEX_DATETIME>>>"
                        'Create as a datetime type index
                        trN.Tag = objCabinets.AddCabinetIndex(CabinetIDProperty, trN.GetDisplayText("tcolIndexName").Trim, 0, SharedItems.DataTypeFields.DATE)
                        'Also add a column on the folder table to store the data
                        objCabinets.AddFolderColumn(CabinetIDProperty, CInt(trN.Tag), SharedItems.DataTypeFields.DATE)
                    Case "<<<NEWINDEX_AUTOID>>>"
                        'Create as a autoid type index
                        trN.Tag = objCabinets.AddCabinetIndex(CabinetIDProperty, trN.GetDisplayText("tcolIndexName").Trim, 0, SharedItems.DataTypeFields.INTEGER)
                        'Also add a column on the folder table to store the data
                        objCabinets.AddFolderColumn(CabinetIDProperty, CInt(trN.Tag), SharedItems.DataTypeFields.INTEGER)
                End Select
            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes each node's position as its order id, counting from 0 in tree order, e.g. three nodes
    ''' get 0, 1 and 2; all tags must be integers by this point.
    ''' </summary>
    Private Sub SetIndexOrder()
        Dim c As Integer = 0
        Dim objCabinets As New busCabinets
        Dim trN As TreeListNode
        For Each trN In tlstIndexes.Nodes
            objCabinets.SetIndexOrderID(CType(trN.Tag, Integer), c)
            c += 1
        Next
    End Sub
    ''' <summary>
    ''' Writes only the parts whose dirty flag is set: cabinet name, then indexes, then sub folders.
    ''' DialogResult becomes OK only when no exception reaches this handler.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If CabinetNameIsDirty Then
                Dim objCabinets As New busCabinets
                objCabinets.RenameCabinet(CabinetID, txtCabinetName.Text.Trim)
            End If
            If IndexesDirty Then
                SaveIndexChanges()
            End If
            If TabsDirty Then
                SaveTabChanges()
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Any key press in the name box marks the name dirty, even a key that leaves the text
    ''' unchanged, so save then calls RenameCabinet.
    ''' </summary>
    Private Sub txtCabinetName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCabinetName.KeyDown
        CabinetNameIsDirty = True
    End Sub
    ''' <summary>
    ''' Setting Cancel leaves all changes unsaved; nothing is written to the database.
    ''' </summary>
    Private Sub SimpleButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton1.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Edits to an index name in the tree mark the indexes for saving; the type column is not
    ''' editable.
    ''' </summary>
    Private Sub tlstIndexes_CellValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraTreeList.CellValueChangedEventArgs) Handles tlstIndexes.CellValueChanged
        IndexesDirty = True
    End Sub
    ''' <summary>
    ''' Renaming a sub folder in the tree marks the sub folders for saving.
    ''' </summary>
    Private Sub tlstDocTabs_CellValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraTreeList.CellValueChangedEventArgs) Handles tlstDocTabs.CellValueChanged
        TabsDirty = True
    End Sub

#End Region

End Class
