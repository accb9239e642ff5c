' Drives the setup wizard form frmSetDefaults through its tabs against the shared test server and
' checks both the messages it shows and what it stores. Wizard shows a new form and processes
' pending window messages before a test touches it. RunWithDialogs answers each message box a
' button raises and returns its texts for comparison. ToCabinetPage does the user and storage
' steps so cabinet tests start on the third tab. After the form closes, tests read the server
' through busCabinets and busUsers, comparing counts taken before and after, because cabinets and
' containers from earlier tests stay on the server for the whole run.
Imports System.Windows.Forms
Imports ServerDBInstaller

''' <summary>The setup wizard (frmSetDefaults) driven page by page against the test server.</summary>
<Collection("Server")>
Public Class WizardTests

    Public Sub New()
        ServerFixture.Ensure()
    End Sub

    ''' <summary>
    ''' The caller owns the returned form and disposes it, which each test does with Using.
    ''' </summary>
    Private Shared Function Wizard() As frmSetDefaults
        Dim f As New frmSetDefaults
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' If(Confirm, Password) makes the confirmation match when Confirm is omitted, so only the
    ''' mismatch case passes a third argument.
    ''' </summary>
    Private Shared Function AddUser(ByVal f As frmSetDefaults, ByVal Name As String, ByVal Password As String, Optional ByVal Confirm As String = Nothing) As List(Of String)
        f.txtUsername.Text = Name : f.txtPassword.Text = Password : f.txtConfirmPassword.Text = If(Confirm, Password)
        Return RunWithDialogs(Sub() f.btnAddUser.PerformClick())
    End Function

    ''' <summary>Adds one user, sets the root and moves on to the cabinet page, leaving every template unchecked.</summary>
    Private Shared Sub ToCabinetPage(ByVal f As frmSetDefaults, ByVal User As String)
        ' The returned messages are ignored here, on the expectation that adding a fresh user
        ' raises none.
        AddUser(f, User, "pw")
        f.btnNext_UserAdd.PerformClick()
        f.txtContainerRoot.Text = ServerFixture.ContainerRoot
        f.btnNextContainer.PerformClick()
        ' Unchecking each box lying directly on the cabinet tab means tests choose templates
        ' explicitly; boxes inside nested containers are not reached.
        For Each box As CheckBox In f.xtabCabinet.Controls.OfType(Of CheckBox)()
            box.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' The function's own return variable is created and filled in place by GetCabinetList.
    ''' </summary>
    Private Shared Function Cabinets() As DataTable
        Cabinets = New DataTable
        Call New busCabinets().GetCabinetList(Cabinets)
    End Function

    Private Shared Function MainsAtRoot() As Integer
        Dim dt As New DataTable
        Call New busCabinets().GetContainerList(dt)
        ' Tests compare this count before and after Finish to see that exactly one "Main"
        ' container at the fixture root was added.
        Return dt.Select("Name = 'Main' AND DirectoryPath = '" & ServerFixture.ContainerRoot & "'").Length
    End Function

    Private Shared Function UserExists(ByVal Name As String) As Boolean
        Dim dt As New DataTable
        Call New busUsers().GetUsers(dt)
        Return dt.Select("UserName = '" & Name & "'").Length = 1
    End Function

    ''' <summary>
    ''' Searches the controls depth first and returns the first button with matching text, or
    ''' Nothing if none is found. This reaches buttons inside grid editors and dialogs.
    ''' </summary>
    Private Shared Function FindButton(ByVal Parent As Control, ByVal Text As String) As Button
        For Each c As Control In Parent.Controls
            If TypeOf c Is Button AndAlso c.Text = Text Then Return CType(c, Button)
            Dim inner As Button = FindButton(c, Text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub UsersPageRefusesBlankMismatchAndDuplicateRemovesAndNeedsOneUser()
        Using f As frmSetDefaults = Wizard()
            ' With no user listed, Next shows one message and stays on the first tab.
            Assert.Equal({"Please add at least one username to continue."}, RunWithDialogs(Sub() f.btnNext_UserAdd.PerformClick()))
            Assert.Equal({"Please enter a username first."}, AddUser(f, "  ", "pw"))
            Assert.Equal({"Passwords do not match."}, AddUser(f, "ann", "pw", "px"))
            Assert.Empty(AddUser(f, "ann", "pw"))
            ' A successful add clears all three text boxes.
            Assert.Equal("", f.txtUsername.Text & f.txtPassword.Text & f.txtConfirmPassword.Text)
            ' " ann " is refused as a duplicate of "ann", so the wizard compares names without
            ' their surrounding spaces.
            Assert.Equal({"User is already in the list."}, AddUser(f, " ann ", "pw2"))
            Assert.Empty(AddUser(f, "ben", "pw"))
            ' The Delete button in ben's row removes ben.
            f.tlstUsernames.CurrentCell = f.tlstUsernames.Rows(1).Cells(1)
            f.tlstUsernames.ShowEditor()
            FindButton(f.tlstUsernames, "Delete").PerformClick()
            Assert.Equal("ann", f.tlstUsernames.Nodes.Single().GetValue("t1"))
            f.btnNext_UserAdd.PerformClick()
            ' Tab index 1 is the storage page, reached only once at least one user remains.
            Assert.Equal(1, f.tctlMain.SelectedTabPageIndex)
        End Using
    End Sub

    <Fact>
    Public Sub StoragePageRefusesBlankRootAndBrowses()
        Using f As frmSetDefaults = Wizard()
            AddUser(f, "ann", "pw")
            f.btnNext_UserAdd.PerformClick()
            f.txtContainerRoot.Text = "   "
            ' A root of only spaces is refused, and the wizard stays on tab 1.
            Assert.Equal({"You must supply a directory to continue."}, RunWithDialogs(Sub() f.btnNextContainer.PerformClick()))
            Assert.Equal(1, f.tctlMain.SelectedTabPageIndex)
            ' Browse: pick the home folder in the folder picker and press OK.
            RunWithDialogs(Sub() f.SimpleButton1.PerformClick(), handler:=Sub(picker)
                                                                             Dim tree As TreeView = picker.Controls.OfType(Of TreeView).Single()
                                                                             ' The test expects the first child of the picker's
                                                                             ' first root node to be the Personal folder, which
                                                                             ' the next assert checks.
                                                                             tree.SelectedNode = tree.Nodes(0).Nodes(0)
                                                                             FindButton(picker, "OK").PerformClick()
                                                                         End Sub)
            Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), f.txtContainerRoot.Text)
            f.btnNextContainer.PerformClick()
            Assert.Equal(2, f.tctlMain.SelectedTabPageIndex)
        End Using
    End Sub

    <Fact>
    Public Sub CabinetChoicesAreKeptAndNoneChosenBuildsNoCabinet()
        ' Other tests add cabinets to the shared server, so this test compares against its own
        ' starting count.
        Dim before As Integer = Cabinets().Rows.Count
        Using f As frmSetDefaults = Wizard()
            ToCabinetPage(f, "w3clerk")
            f.chkCPA.Checked = True
            f.btnNext_Cabinet.PerformClick()
            ' Going back from the final page returns to tab 2 with the check boxes as they were
            ' left.
            f.btnBackFinish.PerformClick()
            Assert.Equal(2, f.tctlMain.SelectedTabPageIndex)
            Assert.True(f.chkCPA.Checked)
            Assert.False(f.chkHealthCare.Checked)
            f.chkCPA.Checked = False
            f.btnNext_Cabinet.PerformClick()
            ' With no template checked, Finish shows no message, and afterwards only the user is
            ' created.
            Assert.Empty(RunWithDialogs(Sub() f.btnFinish.PerformClick()))
        End Using
        Assert.True(UserExists("w3clerk"))
        Assert.Equal(before, Cabinets().Rows.Count)
    End Sub

    <Fact>
    Public Sub FinishBuildsUsersContainerAndChosenCabinetsThatOpen()
        Dim before As Integer = Cabinets().Rows.Count, mains As Integer = MainsAtRoot()
        ' Started as the program starts it; a wizard still open 5 seconds after Finish is closed and fails the test.
        Dim stillOpen As Boolean = False
        ' A Windows Forms timer ticks on the UI thread, so it still fires while
        ' frmSetDefaults.Main runs the wizard.
        Dim guard As New Timer With {.Interval = 5000}
        ' The handler runs from RunWithDialogs' own timer, on the first new visible form, which is
        ' the wizard Main shows. If Finish closes it, Main returns and the guard is disposed
        ' before its first tick. Otherwise the tick records the failure and closes the form so
        ' Main can return.
        Assert.Empty(RunWithDialogs(AddressOf frmSetDefaults.Main, handler:=Sub(w)
                                                                               Dim f As frmSetDefaults = CType(w, frmSetDefaults)
                                                                               ToCabinetPage(f, "w4clerk")
                                                                               f.chkCPA.Checked = True
                                                                               f.chkHumanResources.Checked = True
                                                                               f.btnNext_Cabinet.PerformClick()
                                                                               f.btnFinish.PerformClick()
                                                                               AddHandler guard.Tick, Sub()
                                                                                                          guard.Stop()
                                                                                                          stillOpen = True
                                                                                                          f.Close()
                                                                                                      End Sub
                                                                               guard.Start()
                                                                           End Sub))
        guard.Dispose()
        Assert.False(stillOpen)
        Assert.Equal(mains + 1, MainsAtRoot())
        Dim cabs As New busCabinets
        ' Taking the two highest CabinetIDs assumes the wizard's cabinets got the newest IDs, with
        ' Human Resources made after CPA.
        Dim built As DataRow() = Cabinets().Select("CabinetID > 0", "CabinetID DESC").Take(2).ToArray()
        Assert.Equal(before + 2, Cabinets().Rows.Count)
        Assert.Equal({"Human Resources", "CPA"}, built.Select(Function(r) r("Name").ToString))
        For Each cab As DataRow In built
            Dim id As Integer = CInt(cab("CabinetID"))
            Dim indexes As New DataTable
            cabs.GetCabinetIndexNames(id, indexes)
            Dim tabs As New DataTable
            Call New busTabs().GetTabs(id, tabs)
            Dim hr As Boolean = cab("Name").ToString = "Human Resources"
            ' The template sizes expected: Human Resources has 15 indexes and 9 tabs, CPA has 13
            ' indexes and 10 tabs. Each template's display index must be the named one.
            Assert.Equal(If(hr, 15, 13), indexes.Rows.Count)
            Assert.Equal(If(hr, 9, 10), tabs.Rows.Count)
            Assert.Equal(If(hr, "Name (L,F,M)", "First Name"), indexes.Select("IndexID = " & cabs.GetCabinetInfo(id).DisplayIdx).Single()("Name"))
            Assert.Equal(0, New busFolders().GetCabinetFolderCount(id))
            ' Each new cabinet has no folders yet but already has its DocContainer\C<id> directory
            ' under its container's path.
            Assert.True(Directory.Exists(Path.Combine(cabs.GetCabinetContainerPath(id), "DocContainer", "C" & id)))
        Next
        ' The account made here logs in.
        Dim saved() As Object = {SharedItems.UserID, SharedItems.Username, SharedItems.Password, SharedItems.LoginUniqueID}
        ' ValidateLogin and LogOut overwrite the shared login fields saved above, and the Finally
        ' restores them for later tests.
        Dim users As New busUsers
        Try
            Assert.True(users.ValidateLogin("w4clerk", "pw") > 0)
            users.LogOut()
        Finally
            SharedItems.UserID = CInt(saved(0)) : SharedItems.Username = CStr(saved(1))
            SharedItems.Password = CStr(saved(2)) : SharedItems.LoginUniqueID = CStr(saved(3))
        End Try
    End Sub

    <Fact>
    Public Sub FinishAgainAfterAFailedCabinetBuildsOnlyWhatIsLeft()
        ' The wizard's cabinets take the next IDs and go to the first listed container; a file where
        ' the second one's folder goes makes its step fail once.
        Dim nextID As Integer = TestData.NewCabinet("Before wizard") + 1
        Dim containers As New DataTable
        Call New busCabinets().GetContainerList(containers)
        ' If NewCabinet returns 7, then nextID is 8, CPA takes 8 and Human Resources first tries
        ' 9, where the file C9 blocks its folder. The retry after the file is deleted builds it as
        ' 10, which the last assert checks.
        Dim blocker As String = Path.Combine(containers.Rows(0)("DirectoryPath").ToString, "DocContainer", "C" & (nextID + 1))
        Directory.CreateDirectory(Path.GetDirectoryName(blocker))
        File.WriteAllText(blocker, "")
        Dim mains As Integer = MainsAtRoot()
        Try
            Using f As frmSetDefaults = Wizard()
                ToCabinetPage(f, "w4again")
                f.chkCPA.Checked = True
                f.chkHumanResources.Checked = True
                f.btnNext_Cabinet.PerformClick()
                ' The blocked cabinet step raises exactly one message.
                Assert.Single(RunWithDialogs(Sub() f.btnFinish.PerformClick()))
                File.Delete(blocker)
                ' The second Finish builds only what is left: no message, one Main container in
                ' total, and one CPA cabinet.
                Assert.Empty(RunWithDialogs(Sub() f.btnFinish.PerformClick()))
            End Using
        Finally
            If File.Exists(blocker) Then File.Delete(blocker)
        End Try
        Assert.True(UserExists("w4again"))
        Assert.Equal(mains + 1, MainsAtRoot())
        Assert.Single(Cabinets().Select("CabinetID >= " & nextID & " AND Name = 'CPA'"))
        Assert.True(Directory.Exists(Path.Combine(Path.GetDirectoryName(blocker), "C" & (nextID + 2))))
    End Sub

    <Fact>
    Public Sub CancelAsksAndClosesOnlyOnYes()
        Using f As frmSetDefaults = Wizard()
            ' Answering No leaves the wizard visible; answering Yes closes and disposes it.
            Assert.Equal({"Are you sure you want to cancel the default cabinet setup?"}, RunWithDialogs(Sub() f.btnCancel.PerformClick(), DialogResult.No))
            Assert.True(f.Visible)
            RunWithDialogs(Sub() f.btnCancel.PerformClick(), DialogResult.Yes)
            Assert.True(f.IsDisposed)
        End Using
    End Sub

End Class
