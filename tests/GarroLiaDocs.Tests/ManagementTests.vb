' Drives frmManagement's pages in this process, the way a user clicks through them. Page shows the
' form, clicks a side button and returns the single page form placed in pnlMain. Node and TypeInto
' find and edit rows in the pages' tree lists. Dialogs a button opens go through
' UiHelper.RunWithDialogs, given a handler that fills the dialog, a DialogResult for message
' boxes, or both. Each change is checked on screen and again through the Business layer or raw SQL
' via Table.
Imports System.Windows.Forms
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports GarroLia.Docs.Framework.UI

''' <summary>The management tab's pages, driven as a user drives them from frmManagement's buttons.</summary>
<Collection("Server")>
Public Class ManagementTests

    Public Sub New()
        ServerFixture.Ensure()
    End Sub

    ''' <summary>
    ''' Single throws if the click placed no page of type T, or more than one, in pnlMain.
    ''' </summary>
    Private Shared Function Page(Of T As Form)(ByVal mgt As frmManagement, ByVal button As DevExpress.XtraEditors.SimpleButton) As T
        mgt.Show()
        button.PerformClick()
        Return mgt.pnlMain.Controls.OfType(Of T)().Single()
    End Function

    ''' <summary>
    ''' Searches top-level nodes only; returns Nothing when no node shows the text and throws when
    ''' several do.
    ''' </summary>
    Private Shared Function Node(ByVal tree As TreeList, ByVal column As String, ByVal text As String) As TreeListNode
        Return tree.Nodes.Cast(Of TreeListNode).SingleOrDefault(Function(n) n.GetDisplayText(column) = text)
    End Function

    ''' <summary>Focuses the row, opens its cell editor and types, as a click on a focused cell does.</summary>
    Private Shared Sub TypeInto(ByVal tree As TreeList, ByVal row As TreeListNode, ByVal text As String)
        ' With Nothing, focus stays where it is; this is used right after a command has added and
        ' focused a new row.
        If row IsNot Nothing Then tree.FocusedNode = row
        tree.ShowEditor()
        ' While the editor is open it is the tree's only BaseEdit child; CloseEditor then commits
        ' the typed value to the node.
        tree.Controls.OfType(Of DevExpress.XtraEditors.BaseEdit)().Single().EditValue = text
        tree.CloseEditor()
    End Sub

    Private Shared Function Table(ByVal sql As String) As DataTable
        Dim dt As New DataTable
        ' Fills dt with the query's rows; a query on a table that does not exist throws, which the
        ' delete test relies on.
        GarroLia.Docs.Framework.Data.datAccess.ExecSQLCE(sql, 0, Nothing, dt, 0)
        Return dt
    End Function

    <Fact>
    Public Sub ContainersAreListedAddedAndEdited()
        Using mgt As New frmManagement
            Dim containers As frmMgtContainers = Page(Of frmMgtContainers)(mgt, mgt.btnContainers)
            ' Builds a handler for frmGenericAddEdit that enters the name and the container root
            ' as the directory and presses OK.
            Dim fill = Function(name As String) New Action(Of Form)(Sub(f)
                                                                        Dim d = DirectCast(f, frmGenericAddEdit)
                                                                        d.txtUserInput.Text = name : d.txtPick.Text = ServerFixture.ContainerRoot
                                                                        d.btnOk.PerformClick()
                                                                    End Sub)
            UiHelper.RunWithDialogs(Sub() containers.btnAddNew.PerformClick(), handler:=fill("Vault"))
            containers.tlstContainers.FocusedNode = Node(containers.tlstContainers, "tcolName", "Vault")
            ' Edit shows a warning message, answered OK, before the edit dialog, which is filled
            ' with "Vault 2".
            Dim warning = UiHelper.RunWithDialogs(Sub() containers.btnEdit.PerformClick(), DialogResult.OK, fill("Vault 2"))
            Assert.Contains("break the database link", warning.Single())
            Assert.Null(Node(containers.tlstContainers, "tcolName", "Vault"))
            Assert.Equal(ServerFixture.ContainerRoot, Node(containers.tlstContainers, "tcolName", "Vault 2").GetDisplayText("tcolDirectory"))
        End Using
    End Sub

    <Fact>
    Public Sub CabinetIsCreatedByTheWizardEditedAndDeleted()
        ' The container is added through the Business layer first so the wizard has "Shelf" to
        ' offer.
        Call New busCabinets().AddContainer("Shelf", ServerFixture.ContainerRoot)
        Using mgt As New frmManagement
            Dim cabinets As frmMgtCabinets = Page(Of frmMgtCabinets)(mgt, mgt.btnCabinets)
            UiHelper.RunWithDialogs(Sub() cabinets.btnNewCabinet.PerformClick(), handler:=
                Sub(f)
                    Dim w = DirectCast(f, frmCreateCabinetWizard)
                    ' Finds the wizard's one Next or Finish button by caption; Single fails if
                    ' both captions, or neither, are present.
                    Dim nextPage As Action = Sub() w.WizardContainers.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Next >" OrElse b.Text = "Finish").PerformClick()
                    nextPage()
                    w.tlstContainers.FocusedNode = Node(w.tlstContainers, "tcolContainerName", "Shelf")
                    nextPage()
                    w.txtCabinetName.Text = "Wizarded"
                    nextPage()
                    w.tlstIndexes.FocusedNode = Node(w.tlstIndexes, "tcolIndexName", "Name")
                    ' Name is made the primary index, which is later compared with the cabinet's
                    ' DisplayIdx.
                    w.btnPrimaryIdx.PerformClick()
                    ' The remaining wizard pages are stepped through with their defaults.
                    nextPage() : nextPage() : nextPage() : nextPage()
                End Sub)
            Dim row As TreeListNode = Node(cabinets.tlstCabinets, "tcolCabinet", "Wizarded")
            Dim id As Integer = CInt(row.Tag)
            Dim indexes As New DataTable
            Call New busCabinets().GetCabinetIndexNames(id, indexes)
            Dim ids = indexes.Rows.Cast(Of DataRow).ToDictionary(Function(r) r("Name").ToString, Function(r) CInt(r("IndexID")))
            Assert.Equal({"UniqueID", "Name", "Phone", "Address"}, ids.Keys)
            Assert.Equal(ids("Name"), New busCabinets().GetCabinetInfo(id).DisplayIdx)
            ' Each index gets a column named "IndexID" plus its id in the cabinet's table
            ' "Folders" plus the cabinet id, so cabinet 5 with Phone as index 12 would have
            ' Folders5.IndexID12.
            Assert.Contains("IndexID" & ids("Phone"), Table("SELECT * FROM Folders" & id).Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
            Assert.True(Directory.Exists(Path.Combine(ServerFixture.ContainerRoot, "DocContainer", "C" & id)))

            cabinets.tlstCabinets.FocusedNode = row
            UiHelper.RunWithDialogs(Sub() cabinets.btnEditCabinet.PerformClick(), DialogResult.Yes,
                Sub(f)
                    Dim e = DirectCast(f, frmMgtEditCabinet)
                    e.txtCabinetName.Text = "Edited"
                    ' Setting Text raises no key event, so OnKeyDown is called through reflection
                    ' as if D had been typed.
                    GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(e.txtCabinetName, {New KeyEventArgs(Keys.D)})
                    ' Deleting Phone leaves UniqueID, Name, Address; moving Address up gives
                    ' UniqueID, Address, Name; the rename and the new "Born" index give the order
                    ' checked after saving.
                    e.tlstIndexes.FocusedNode = Node(e.tlstIndexes, "tcolIndexName", "Phone")
                    e.btnDeleteIndex.PerformClick()
                    e.tlstIndexes.FocusedNode = Node(e.tlstIndexes, "tcolIndexName", "Address")
                    e.btnMoveIndexUp.PerformClick()
                    TypeInto(e.tlstIndexes, Node(e.tlstIndexes, "tcolIndexName", "Address"), "Street")
                    ' RaiseItemClick is non-public, so reflection is used to fire the bar item's
                    ' click; this adds the index row that "Born" is then typed into.
                    GetType(DevExpress.XtraBars.BarItem).GetMethod("RaiseItemClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(e.barbtnDateTime, Nothing)
                    TypeInto(e.tlstIndexes, Nothing, "Born")
                    e.tlstDocTabs.FocusedNode = Node(e.tlstDocTabs, "tcolTabName", "Other")
                    ' The cabinet's only tab, "Other", is removed and "Bills" added, which is why
                    ' a single tab is expected after saving.
                    e.btnDeleteTab.PerformClick()
                    e.btnAddTab.PerformClick()
                    TypeInto(e.tlstDocTabs, Nothing, "Bills")
                    e.btnSave.PerformClick()
                End Sub)
            Assert.NotNull(Node(cabinets.tlstCabinets, "tcolCabinet", "Edited"))
            indexes.Clear()
            Call New busCabinets().GetCabinetIndexNames(id, indexes)
            Assert.Equal({"UniqueID", "Street", "Name", "Born"}, indexes.Rows.Cast(Of DataRow).Select(Function(r) r("Name").ToString))
            Dim columns = Table("SELECT * FROM Folders" & id).Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToList()
            Assert.DoesNotContain("IndexID" & ids("Phone"), columns)
            ' Rows(3) is the new Born index; its column was added, while the dropped Phone index's
            ' column is gone.
            Assert.Contains("IndexID" & indexes.Rows(3)("IndexID").ToString, columns)
            Dim tabs As New DataTable
            Call New busTabs().GetTabs(id, tabs)
            Assert.Equal("Bills", tabs.Rows.Cast(Of DataRow).Single()("Name"))

            cabinets.tlstCabinets.FocusedNode = Node(cabinets.tlstCabinets, "tcolCabinet", "Edited")
            ' Deleting asks three questions, each answered Yes.
            Dim asked = UiHelper.RunWithDialogs(Sub() cabinets.btnDeleteCabinet.PerformClick(), DialogResult.Yes)
            Assert.Equal(3, asked.Count)
            Assert.Null(Node(cabinets.tlstCabinets, "tcolCabinet", "Edited"))
            ' For a deleted cabinet, GetCabinetInfo returns info with CabinetID 0 rather than
            ' throwing.
            Assert.Equal(0, New busCabinets().GetCabinetInfo(id).CabinetID)
            Assert.ThrowsAny(Of Exception)(Function() Table("SELECT * FROM Folders" & id))
        End Using
    End Sub

    <Fact>
    Public Sub UsersAreAddedEditedAndToggledBetweenDisabledAndEnabled()
        Using mgt As New frmManagement
            Dim users As frmMgtUsers = Page(Of frmMgtUsers)(mgt, mgt.btnUsers)
            UiHelper.RunWithDialogs(Sub() users.btnAdd.PerformClick(), handler:=
                Sub(f)
                    Dim d = DirectCast(f, frmAddEditUser)
                    d.txtUserName.Text = "filer" : d.txtPassword.Text = "pw"
                    d.btnOK.PerformClick()
                End Sub)
            users.tlstUsers.FocusedNode = Node(users.tlstUsers, "tcolUserName", "filer")
            UiHelper.RunWithDialogs(Sub() users.btnEdit.PerformClick(), handler:=
                Sub(f)
                    Dim d = DirectCast(f, frmAddEditUser)
                    Assert.Equal("pw", d.txtPassword.Text)
                    d.txtUserName.Text = "filer2"
                    d.btnOK.PerformClick()
                End Sub)
            Dim row As TreeListNode = Node(users.tlstUsers, "tcolUserName", "filer2")
            users.tlstUsers.FocusedNode = row
            Dim stored = Function()
                             Dim dt As New DataTable
                             Call New busUsers().GetUsers(dt)
                             Return CBool(dt.Select("UserName = 'filer2'").Single()("IsDisabled"))
                         End Function
            users.btnDisable.PerformClick()
            Assert.Equal("Yes", row.GetDisplayText("tcolDisabled"))
            Assert.True(stored())
            users.btnDisable.PerformClick()
            Assert.Equal("No", row.GetDisplayText("tcolDisabled"))
            Assert.False(stored())
        End Using
    End Sub

    <Fact>
    Public Sub CabinetListReportsThatTheServerCannotBeReached()
        Dim port As Integer = SharedItems.RemotingPortAccessRemote
        Using mgt As New frmManagement
            mgt.Show()
            ' Port 0 makes the system pick a free port; stopping the listener leaves nothing
            ' listening there, so connecting to it fails.
            Dim closed As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            closed.Start()
            SharedItems.RemotingPortAccessRemote = CType(closed.LocalEndpoint, Net.IPEndPoint).Port
            closed.Stop()
            Try
                ' Opening the cabinets page against that port shows exactly one message; the port
                ' is put back in Finally so later tests reach the server.
                Assert.Single(UiHelper.RunWithDialogs(Sub() Page(Of frmMgtCabinets)(mgt, mgt.btnCabinets)))
            Finally
                SharedItems.RemotingPortAccessRemote = port
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ActiveUsersShowTheSeatsTakenOnRefresh()
        ' Activator.GetObject gives a remoting proxy for the server's busDocumentTransfer; Login
        ' returns the new seat's UniqueID.
        Dim transfer = CType(Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)
        Using mgt As New frmManagement
            Dim active As frmActiveUsers = Page(Of frmActiveUsers)(mgt, mgt.btnActiveUsers)
            Assert.NotNull(Node(active.TreeList1, "tcolUniqueID", SharedItems.LoginUniqueID))
            Dim seat As String = transfer.Login("visitor", "10.0.0.9", "desk2")
            ' Its lease runs to tomorrow afternoon, 15:00.
            Dim i As Integer = SharedItems.ActiveUsers.FindIndex(Function(u) u.UniqueID = seat)
            ' The entry is read out of the list, given the new timestamp and written back by
            ' index.
            Dim lease = SharedItems.ActiveUsers(i) : lease.TimeStamp = Date.Today.AddDays(1).AddHours(15) : SharedItems.ActiveUsers(i) = lease
            Try
                ' The refresh button reloads the list, so the new seat's computer name and
                ' timestamp appear.
                active.SimpleButton1.PerformClick()
                Assert.Equal("desk2", Node(active.TreeList1, "tcolUniqueID", seat).GetDisplayText("tcolComputerName"))
                ' The timestamp is shown as yyyy-MM-dd HH:mm:ss, so 15:00 tomorrow reads as
                ' tomorrow's date followed by " 15:00:00".
                Assert.Equal(Date.Today.AddDays(1).ToString("yyyy-MM-dd") & " 15:00:00", Node(active.TreeList1, "tcolUniqueID", seat).GetDisplayText("tcolTimeStamp"))
            Finally
                ' The seat is logged out in Finally so it does not stay in the active list for
                ' later tests.
                transfer.Logout(seat)
            End Try
        End Using
    End Sub

End Class
