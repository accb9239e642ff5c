' Drives the client's real forms in-process against the shared server fixture: each test builds
' forms, clicks their buttons and bar items, and answers any forms raised along the way through
' RunWithDialogs and a handler. ClickBar walks every control under a root and searches each
' ToolStrip's items, and their drop-downs recursively, for a caption. Tests that log in run inside
' WithOwnSession, so the fixture's SharedItems login fields are put back afterwards. The
' SharedItems flags, the connection type and the config file that tests change are restored in
' Finally blocks, and the licence file written for the expiry check is deleted. Assertions read
' the forms' public controls and tree nodes, and two protected or private members are reached by
' reflection.
Imports System.Windows.Forms
Imports GarroLia.Docs.Client
Imports GarroLia.Docs.Framework.UI

''' <summary>The client's start, login, cabinet, folder and exit jobs through the real forms.</summary>
<Collection("Server")>
Public Class ClientTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the shared server is ensured before every
    ''' test.
    ''' </summary>
    Public Sub New()
        ServerFixture.Ensure()
    End Sub

    ''' <summary>Clicks the menu or toolbar item with this caption that a BarManager built under root.</summary>
    Friend Shared Sub ClickBar(ByVal root As Control, ByVal caption As String)
        ' Strips are searched parent before children, in control order, and the first match is
        ' clicked, so a caption found on two bars goes to the first one reached.
        For Each strip In AllControls(root).OfType(Of ToolStrip)()
            Dim item = FindItem(strip.Items, caption)
            If item IsNot Nothing Then item.PerformClick() : Return
        Next
        ' A caption that is not found fails the test here instead of the click being skipped
        ' without notice.
        Throw New Exception("no bar item " & caption)
    End Sub

    ''' <summary>
    ''' Text must match exactly, and drop-down items are searched recursively so submenu entries are
    ''' found as well.
    ''' </summary>
    Private Shared Function FindItem(ByVal items As ToolStripItemCollection, ByVal caption As String) As ToolStripItem
        For Each i As ToolStripItem In items
            If i.Text = caption Then Return i
            Dim d = TryCast(i, ToolStripDropDownItem)
            If d IsNot Nothing AndAlso FindItem(d.DropDownItems, caption) IsNot Nothing Then Return FindItem(d.DropDownItems, caption)
        Next
        Return Nothing
    End Function

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        ' Deferred: Controls is read again each time the result is enumerated, so controls added
        ' after the call are still seen.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>Runs a login of the test's own and restores the fixture's session afterwards.</summary>
    Private Shared Sub WithOwnSession(ByVal action As Action)
        ' The fixture's login fields are captured before the action can overwrite them with a
        ' login of its own.
        Dim id = SharedItems.LoginUniqueID, u = SharedItems.Username, p = SharedItems.Password, uid = SharedItems.UserID
        Try
            action()
        Finally
            SharedItems.LoginUniqueID = id : SharedItems.Username = u : SharedItems.Password = p : SharedItems.UserID = uid
            ' ShutItDown is set to False rather than back to its earlier value.
            SharedItems.ShutItDown = False
        End Try
    End Sub

    Private Shared Sub FillLogin(ByVal f As Form, ByVal user As String, ByVal pwd As String)
        ' Meant as a RunWithDialogs handler: any form that is not frmLogin is left unanswered.
        Dim l = TryCast(f, frmLogin)
        If l Is Nothing Then Return
        l.txtUsername.Text = user : l.txtPassword.Text = pwd : l.btnLogin.PerformClick()
    End Sub

    <Fact>
    Public Sub StartLogsInOpensTheLastCabinetAndExitsThroughTheClosePrompt()
        Dim cab As Integer = TestData.NewCabinet("ClientStart")
        ' The cabinet to reopen and the close prompt are set before frmContainer starts; after the
        ' exit the saved cabinet must still be this one.
        GarroLia.Docs.Client.My.MySettings.Default.LastOpenedCabinetID = cab
        GarroLia.Docs.Client.My.MySettings.Default.DontShowExitMessageOnClose = False
        WithOwnSession(Sub()
                           Dim main As frmContainer = Nothing
                           ' The main form is built and shown inside RunWithDialogs, so a login
                           ' form raised during the start is filled with admin and secret.
                           RunWithDialogs(Sub()
                                              main = New frmContainer
                                              main.Show()
                                          End Sub, , Sub(f) FillLogin(f, "admin", "secret"))
                           ' Single also requires that exactly one cabinet container sits directly
                           ' on the main form.
                           Dim cabinets = main.Controls.OfType(Of frmCabinetContainer).Single()
                           Assert.Equal(cab, cabinets.GetCurrentCabinetID)
                           ' With the exit message enabled, the frmCloseBox that appears is
                           ' confirmed with OK, and the main form must then be disposed.
                           RunWithDialogs(Sub() main.Close(), , Sub(f) If TypeOf f Is frmCloseBox Then CType(f, frmCloseBox).btnOK.PerformClick())
                           Assert.True(main.IsDisposed)
                           Assert.Equal(cab, GarroLia.Docs.Client.My.MySettings.Default.LastOpenedCabinetID)
                       End Sub)
    End Sub

    <Fact>
    Public Sub LoginRefusesWrongPasswordDisabledAccountSeatLimitAndExpiredTrial_CancelCloses()
        ' Creates the h5off account that the second attempt expects to be refused as disabled.
        Call New busUsers().CreateUser("h5off", "pw", True)
        WithOwnSession(Sub()
                           Dim login As New frmLogin(False, "", "")
                           login.Show()
                           ' Each attempt fills the still-open login form, and whatever
                           ' RunWithDialogs collects during the click is joined with '|' for
                           ' Assert.Contains.
                           Dim Attempt = Function(u As String, p As String) String.Join("|", RunWithDialogs(Sub() FillLogin(login, u, p)))
                           Assert.Contains("Invalid username or password", Attempt("admin", "nope"))
                           Assert.Contains("disabled", Attempt("h5off", "pw"))
                           Dim other As New busUsers
                           ' A second admin session opened directly through busUsers makes the
                           ' form's admin login hit the seat limit; LogOut frees that seat before
                           ' the licence check.
                           other.ValidateLogin("admin", "secret")
                           Assert.Contains("Maximum user count", Attempt("admin", "secret"))
                           other.LogOut()
                           Dim lic As New busOther
                           ' Writes a licence dated yesterday; Finally deletes it so later tests
                           ' do not see an expired trial.
                           lic.SaveEncrptedFile("Unregistered", 2, Date.Now.AddDays(-1))
                           Try
                               Assert.Contains("expired", Attempt("admin", "secret"))
                           Finally
                               File.Delete(ServerFixture.Licence)
                           End Try
                           login.Close()
                           Dim main As frmContainer = Nothing
                           RunWithDialogs(Sub()
                                              main = New frmContainer
                                              ' Application.Run blocks in a message loop until the
                                              ' main form closes; cancelling the login form must
                                              ' end the run with the form disposed.
                                              Application.Run(main)
                                          End Sub, , Sub(f) If TypeOf f Is frmLogin Then CType(f, frmLogin).btnCancel.PerformClick())
                           Assert.True(main.IsDisposed)
                       End Sub)
    End Sub

    <Fact>
    Public Sub ServerAddressIsSavedForTheNextStart_BlankRefused()
        ' The saved settings file is kept as text so it can be written back, or deleted when it
        ' did not exist before.
        Dim file = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "GarroLiaConfig.xml")
        Dim before = If(IO.File.Exists(file), IO.File.ReadAllText(file), Nothing)
        Try
            Dim f As New frmSetConnectionInfo
            f.Show()
            ' ToLower makes the blank-address message check case-insensitive.
            Assert.Contains("cannot be blank", String.Join("|", RunWithDialogs(Sub() f.btnSaveSettings.PerformClick())).ToLower)
            ' The spaces are deliberate: the saved ServerAddress element must hold the trimmed
            ' address.
            f.txtServerAddress.Text = " 10.1.2.3 "
            RunWithDialogs(Sub() f.btnSaveSettings.PerformClick())
            Assert.Contains("<ServerAddress>10.1.2.3</ServerAddress>", IO.File.ReadAllText(file))
        Finally
            If before Is Nothing Then IO.File.Delete(file) Else IO.File.WriteAllText(file, before)
        End Try
    End Sub

    <Fact>
    Public Sub RegistrationGeneratesARequestCodeAndRefusesABadKey()
        Dim f As New frmClientRegister
        f.Show()
        ' Assert.Empty requires that nothing is collected by RunWithDialogs while the code is
        ' generated.
        Assert.Empty(RunWithDialogs(Sub() f.btnGenerateNewCode.PerformClick()))
        Assert.True(f.txtGeneratedCode.Text.Length > 20)
        f.txtRegisterKey.Text = "not-a-key"
        ' The tab page holding btnRegister, reached as its parent's parent, is selected before the
        ' button is clicked.
        f.XtraTabControl1.SelectedTabPage = CType(f.btnRegister.Parent.Parent, DevExpress.XtraTab.XtraTabPage)
        Assert.Contains("Invalid registration", String.Join("|", RunWithDialogs(Sub() f.btnRegister.PerformClick())))
    End Sub

    <Fact>
    Public Sub PickerListsTheCabinetAndReturnsIt()
        Dim cab As Integer = TestData.NewCabinet("Picked")
        Dim f As New frmRepCabList
        f.Show()
        ' Cabinets sit one level below the root nodes, so child nodes are searched for a Tag equal
        ' to the new cabinet ID; First throws if it is not listed.
        Dim node = f.tlstItems.Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode).SelectMany(Function(n) n.Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode)).First(Function(n) CInt(n.Tag) = cab)
        f.tlstItems.SetFocusedNode(node)
        Assert.Equal(cab, f.GetSeletedCabinetID)
    End Sub

    ''' <summary>C6 to C13 in one open cabinet tab: create, search, cap, change index, edit, delete, view toggles, close.</summary>
    <Fact>
    Public Sub CabinetTabCreatesSearchesEditsAndDeletesFolders()
        Dim cab As Integer = TestData.NewCabinet("ClientFolders")
        Dim box As New frmCabinetContainer
        box.Show()
        box.OpenCabinet(cab)
        Dim house = CType(box.tabctrlCabinets.SelectedTabPage.Tag, frmCabinetHouser)
        Dim list = house.IFolderList
        ' The edit form's ComboBoxEdits are taken in control-tree order: the second gets the name
        ' and the third a date, then Save is pressed.
        Dim Fill = Sub(f As Form, name As String)
                       Dim ed = AllControls(f).OfType(Of DevExpress.XtraEditors.ComboBoxEdit).ToList()
                       ed(1).Text = name : ed(2).Text = "2001-02-03"
                       CType(f, frmAddEditFolder).btnSave.PerformClick()
                   End Sub
        RunWithDialogs(Sub() ClickBar(list, "New"), , Sub(f) Fill(f, "Smith"))
        RunWithDialogs(Sub() ClickBar(list, "New"), , Sub(f) Fill(f, "Smythe"))
        ' This is the folder focused after both adds; the later index-panel check shows it is
        ' Smythe.
        Dim folder = list.GetFolderID
        Assert.True(Directory.Exists(FolderTests.FolderOnDisk(cab, folder)))
        ' The prefix Sm matches both Smith and Smythe.
        list.SearchValueProperty = "Sm" : list.DoFolderSearch(1)
        Assert.Equal(2, list.tlstFolders.Nodes.Count)
        For Each k In {Keys.Down, Keys.PageUp}
            ' OnKeyDown is protected, so it is invoked by reflection to send Down and PageUp to
            ' the tree; neither key may change the search text or the result count.
            GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list.tlstFolders, {New KeyEventArgs(k)})
        Next
        Assert.Equal("Sm", list.SearchValueProperty)
        Assert.Equal(2, list.tlstFolders.Nodes.Count)
        ' A maximum return count of 1 caps the same search at one node; the count is then set back
        ' to 500.
        list.barbtnUDMaxReturnCount.EditValue = 1 : list.DoFolderSearch(1)
        Assert.Equal(1, list.tlstFolders.Nodes.Count)
        list.barbtnUDMaxReturnCount.EditValue = 500
        Dim idx As New DataTable
        Call New busCabinets().GetCabinetIndexNames(cab, idx)
        ' Switches the search to the cabinet's ID index, found by name, so searching for the
        ' folder's ID puts that folder first.
        list.GetSearchIndexID = CInt(idx.Select("Name = 'ID'")(0)("IndexID"))
        list.SearchValueProperty = folder.ToString : list.DoFolderSearch(1)
        Assert.Equal(folder.ToString, list.tlstFolders.Nodes(0).GetValue("tcolIndex1").ToString)
        ' Node 1 of the index panel holds the name value.
        Assert.Equal("Smythe", house.IFolderIndexes.tlstIndexes.Nodes(1).GetValue("tcolValue"))
        ' Both Edit in the folder list and Edit Index Values in the index panel open a
        ' frmAddEditFolder (Fill casts to it), and each saved name must show in the index panel.
        RunWithDialogs(Sub() ClickBar(list, "Edit"), , Sub(f) Fill(f, "Smithson"))
        Assert.Equal("Smithson", house.IFolderIndexes.tlstIndexes.Nodes(1).GetValue("tcolValue"))
        RunWithDialogs(Sub() ClickBar(house.IFolderIndexes, "Edit Index Values"), , Sub(f) Fill(f, "Smithers"))
        Assert.Equal("Smithers", house.IFolderIndexes.tlstIndexes.Nodes(1).GetValue("tcolValue"))
        ' With Yes as the answer, exactly two entries must be collected during the delete, and
        ' afterwards the folder's directory must be gone.
        Assert.Equal(2, RunWithDialogs(Sub() ClickBar(list, "Delete"), DialogResult.Yes).Count)
        Assert.False(Directory.Exists(FolderTests.FolderOnDisk(cab, folder)))
        Dim before = SharedItems.ShowFolderIndexes
        Try
            ' Each click toggles the flag; the asserts assume it starts True, and the earlier
            ' value is restored in Finally.
            ClickBar(box, "Show Folder Indexes")
            Assert.False(SharedItems.ShowFolderIndexes)
            ClickBar(box, "Show Folder Indexes")
            Assert.True(SharedItems.ShowFolderIndexes)
        Finally
            SharedItems.ShowFolderIndexes = before
        End Try
        Dim bottom = SharedItems.ShowDocsOnBottom
        Try
            ' Two clicks bring the toggle back to where it started, and after each click the
            ' splitter orientation must agree with the flag.
            For Each i In {1, 2}
                ClickBar(box, "Show Documents On Bottom")
                ' Horizontal True stands the panels side by side; False stacks the documents below.
                Assert.Equal(Not house.SplitContainerControl2.Horizontal, SharedItems.ShowDocsOnBottom)
            Next
            ' A fresh houser for the same cabinet must pick up the same layout from the flag when
            ' its items load.
            Dim other As New frmCabinetHouser(cab)
            other.LoadItems()
            Assert.Equal(house.SplitContainerControl2.Horizontal, other.SplitContainerControl2.Horizontal)
            other.Dispose()
        Finally
            SharedItems.ShowDocsOnBottom = bottom
        End Try
        ' The opened cabinet is the second tab; its close handler is private, so it is invoked by
        ' reflection and must leave one tab.
        box.tabctrlCabinets.SelectedTabPage = box.tabctrlCabinets.TabPages(1)
        GetType(frmCabinetContainer).GetMethod("tabctrlCabinets_CloseButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {box.tabctrlCabinets, EventArgs.Empty})
        Assert.Equal(1, box.tabctrlCabinets.TabPages.Count)
        box.Close()
    End Sub

    ''' <summary>An empty paged search empties the panels; a missing cabinet and an unreadable folder are reported.</summary>
    <Fact>
    Public Sub EmptyPagedSearchClearsTheFolderAndLoadFailuresAreShown()
        Dim cab As Integer = TestData.NewCabinet("ClientFailures")
        Dim folder As Integer = FolderTests.NewFolder(cab, "Smith")
        Dim box As New frmCabinetContainer
        box.Show()
        box.OpenCabinet(cab)
        Dim house = CType(box.tabctrlCabinets.SelectedTabPage.Tag, frmCabinetHouser)
        ' The opened cabinet shows two document nodes before the failing search.
        Assert.Equal(2, house.IDocuments.tlstDocuments.Nodes.Count)
        ' The delimited-file store's page comes back empty here.
        SharedItems.DataConnType = SharedItems.DataConnectionType.FirstFiler
        Try
            ' The connection type is shared state, so it is put back in Finally even if the search
            ' throws.
            house.IFolderList.DoFolderSearch(1)
        Finally
            SharedItems.DataConnType = SharedItems.DataConnectionType.SQLCE
        End Try
        Assert.Equal(0, house.IDocuments.tlstDocuments.Nodes.Count)
        ' Opening an ID 1000 past the new cabinet must collect exactly one entry and add no tab.
        Assert.Single(RunWithDialogs(Sub() box.OpenCabinet(cab + 1000)))
        Assert.Equal(2, box.tabctrlCabinets.TabPages.Count)
        ' An index listed for the cabinet without its column in the folder table.
        Dim extra As Integer = New busCabinets().AddCabinetIndex(cab, "Extra", 3, 0)
        Dim edit As New frmAddEditFolder(cab, True) With {.FolderIDProperty = folder}
        ' The reported error must name the missing column as IndexID followed by the new index's
        ' number.
        Assert.Contains("IndexID" & extra, String.Join("|", RunWithDialogs(Sub() edit.Show())))
        edit.Close()
        box.Close()
    End Sub

    <Fact>
    Public Sub SearchStyleAPickerTellsTheHostTheNewDisplayIndex()
        Dim cab As Integer = TestData.NewCabinet("StyleA")
        Dim indexes As New DataTable
        Call New busCabinets().GetCabinetIndexNames(cab, indexes)
        Dim search As New ucFolderListSearchStyleA
        ' The property is indexed by index ID; here it gets the lookup table for the second index
        ' row.
        search.lupIndexDataTableProperty(CInt(indexes.Rows(1)("IndexID"))) = indexes
        Dim captions As New List(Of String)
        ' Choosing the third index as the list index must raise
        ' UpdateFolderDisplayOnIndexSortChange exactly once, with the caption Advanced.
        AddHandler search.UpdateFolderDisplayOnIndexSortChange, Sub(c) captions.Add(c)
        search.lupIndexListProperty = CInt(indexes.Rows(2)("IndexID"))
        Assert.Equal({"Advanced"}, captions)
        search.Dispose()
    End Sub

    <Fact>
    Public Sub AboutNamesTheProgramAndTrayShowsTheSaveItFolder()
        Dim box As New frmCabinetContainer
        box.Show()
        Dim about As frmAbout = Nothing
        ' The handler keeps any About form it sees and presses its OK; if no About form appears,
        ' about stays Nothing and the next line fails.
        RunWithDialogs(Sub() ClickBar(box, "About"), , Sub(f)
                                                          about = TryCast(f, frmAbout)
                                                          If about IsNot Nothing Then about.btnOK.PerformClick()
                                                      End Sub)
        Assert.Contains("Version", about.lblAbout.Text)
        Dim main As New frmContainer
        ' The tray menu item must report the save folder in text containing FenleNixMonitor.
        Assert.Contains("FenleNixMonitor", String.Join("|", RunWithDialogs(Sub() main.ShowSaveItLocationToolStripMenuItem.PerformClick())))
        main.WindowState = FormWindowState.Minimized
        ' Restore must bring a minimized main form back to the Normal state.
        main.RestoreToolStripMenuItem.PerformClick()
        Assert.Equal(FormWindowState.Normal, main.WindowState)
        ' The main form is never closed, so its tray icon is disposed explicitly to take it out of
        ' the tray.
        main.NotifyIcon1.Dispose()
        box.Close()
    End Sub

End Class
