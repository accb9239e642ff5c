#Region " Imports "

Imports System.IO
Imports GarroLia.Docs.Framework.Business
Imports GarroLia.Docs.Framework.Core
Imports System.Runtime.InteropServices
Imports System.Runtime.Remoting
Imports System.Data.SqlClient
Imports Microsoft.SqlServer
Imports System.ServiceProcess

#End Region

''' <summary>
''' Wizard form with four tab pages: accounts, storage folder, cabinet templates, finish. The tab
''' headers are hidden, so only the Next and Back handlers move between pages. btnFinish_Click then
''' runs every setup step on the UI thread in a fixed order: pick the connection type and start the
''' server service, create the users, create the container, then build each checked cabinet. The
''' first exception stops all later steps, leaves earlier results in place, and is shown in a
''' message box.
''' </summary>
Public Class frmSetDefaults

    ''' <summary>
    ''' Actions understood by WinServiceAction; this form only ever passes StartService.
    ''' </summary>
    Private Enum EnumAction
        StartService = 0
        StopService = 1
        RestartService = 2
    End Enum

    ''' <summary>
    ''' One pending account, kept in the Tag of its list node until Finish. Because this is a
    ''' Structure, it is boxed when stored in Tag. Each CType back out gives a copy, so editing that
    ''' copy never changes the stored entry.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure UserInfo
        Dim Username As String
        Dim Password As String
    End Structure

    ''' <summary>
    ''' Set by Finish once the users and the container are created, so Finish pressed again after a
    ''' later step failed does not create them a second time.
    ''' </summary>
    Private UsersCreated As Boolean
    Private ContainerCreated As Boolean

#Region " SetWinodwPos Function Overide "

    'Place window....above all non-topmost windows (i.e. on top of all 
    'topmost 
    'windows). 
    Public Const SWP_NOSIZE As Integer = &H1
    ''' <summary>
    ''' Used together with SWP_NOSIZE in the Load handler, so SetWindowPos ignores the zero X, Y, cx
    ''' and cy values and changes only the window's Z-order.
    ''' </summary>
    Public Const SWP_NOMOVE As Integer = 2
    ''' <summary>
    ''' Win32 SetWindowPos; Auto lets the runtime choose the character set. It reports failure
    ''' through its Boolean result rather than by throwing.
    ''' </summary>
    Public Declare Auto Function SetWindowPos Lib "user32.dll" Alias "SetWindowPos" (ByVal hWnd As IntPtr, _
        ByVal hWndInsertAfter As IntPtr, _
        ByVal X As Int32, _
        ByVal Y As Int32, _
        ByVal cx As Int32, _
        ByVal cy As Int32, _
        ByVal uFlags As Int32) As Boolean

#End Region

    ''' <summary>
    ''' Runs once before the form is shown. It raises the window, hides the tab headers, fills in a
    ''' default storage path and puts the caret in the username box.
    ''' </summary>
    Private Sub frmSetDefaults_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Passing -1 as the insert-after handle puts the window in the topmost band. Any failure
        ' is ignored because the designer already sets TopMost on the form.
        Try
            'Force this to be the toppmost window
            SetWindowPos(Me.Handle, _
                New IntPtr(-1), _
                0, _
                0, _
                0, _
                0, _
                SWP_NOMOVE Or SWP_NOSIZE)
        Catch ex As Exception

        End Try

        ' With headers hidden, page changes come only from the button handlers, which set
        ' SelectedTabPageIndex. The indexes follow the designer's TabPages order: 0 accounts, 1
        ' storage, 2 cabinets, 3 finish.
        tctlMain.ShowTabHeader = DevExpress.Utils.DefaultBoolean.False
        ' The default root is a GarroLia folder under the current user's roaming application-data
        ' folder. It is not created here; the user may keep or replace it on page 1.
        txtContainerRoot.Text = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "GarroLia")
        ' Focus plus Select so the user can type the first username at once.
        txtUsername.Focus()
        txtUsername.Select()
    End Sub

#Region " Page[0] set up [Primary Admin user] "

    Private Sub btnNext_UserAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext_UserAdd.Click
        ' AllNodesCount counts every node. btnAddUser_Click appends all accounts at root level, so
        ' this equals the number of accounts, and at least one is required to leave page 0.
        If tlstUsernames.AllNodesCount = 0 Then
            XtraMessageBox.Show("Please add at least one username to continue.", "Filer Express", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        tctlMain.SelectedTabPageIndex = 1
    End Sub

#End Region

#Region " Page[1] set up [Set top directory] "
    Private Sub btnNextContainer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNextContainer.Click
        ' Only a blank or all-space path is rejected. No existence check is made; the trimmed text
        ' goes to AddContainer at Finish.
        If String.IsNullOrEmpty(txtContainerRoot.Text.Trim) Then
            XtraMessageBox.Show("You must supply a directory to continue.", "Filer Express", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Moves to page 2, the cabinet choices.
        tctlMain.SelectedTabPageIndex = 2
    End Sub


    Private Sub btnBackContainer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackContainer.Click
        ' Returns to the account page with the entered list kept.
        tctlMain.SelectedTabPageIndex = 0
    End Sub
#End Region

#Region " Page[2] set up [Options on what type of cabinets to create] "

    ''' <summary>
    ''' No validation here, so every box may be unchecked. Finish then creates only the users and
    ''' the container.
    ''' </summary>
    Private Sub btnNext_Cabinet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Cabinet.Click
        tctlMain.SelectedTabPageIndex = 3
    End Sub

    Private Sub btnBack_Cabinet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Cabinet.Click
        ' Back to the storage page; the path text is kept.
        tctlMain.SelectedTabPageIndex = 1
    End Sub
#End Region

#Region " Page[3] [finish] of welcome/setup wizard "

    Private Sub btnBackFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackFinish.Click
        ' Back to the cabinet page; checkbox states are kept.
        tctlMain.SelectedTabPageIndex = 2
    End Sub

    ''' <summary>
    ''' Chooses the data connection for this process and, for SQL Server, for the server's config
    ''' file, then starts the service. For SQL Server it also builds the database. The radio group
    ''' starts at 0 and is hidden in the designer, so unless something else changes it the compact
    ''' branch is taken.
    ''' </summary>
    Private Sub StartServerWindowServiceAndEditConfigIfNeeded()
        'If were using compact SQL, change the server config type
        'else change the config type and set the connection string
        'to localhost. Then start the service.
        If CInt(RadioGroupSQLType.EditValue) = 0 Then
            ' Compact branch: only the in-process SharedItems values change. The server config
            ' file is left as is, because WriteServerConfigFileSQLConnection treats this same
            ' compact text as the file's default content.
            SharedItems.DataConnType = SharedItems.DataConnectionType.SQLCE
            SharedItems.SQLConnectionString = "Data Source=|DataDirectory|\GarroLiaDocsDatabase.sdf;Max Database Size = 4091"
        Else
            SharedItems.DataConnType = SharedItems.DataConnectionType.SQLServer
            ' The same SQL Server connection text goes to SharedItems and to the server's config
            ' file, so the wizard and the service use one database. The file is written before the
            ' service starts, so the service reads the new value when it launches.
            SharedItems.SQLConnectionString = "Data Source=Localhost\SQLExpress;Initial Catalog=GarroLia-Docs;Integrated Security=True"
            WriteServerConfigFileSQLConnection("Data Source=Localhost\SQLExpress;Initial Catalog=GarroLia-Docs;Integrated Security=True")
        End If

        Try
            ' The label is set and DoEvents pumps messages so the new text paints. Everything here
            ' runs on the UI thread, which would otherwise not repaint until the handler returns.
            lblStatus.Text = "Status: Starting Filer Express Server."
            Application.DoEvents()
            ' Sleep(0) only gives up the rest of the thread's time slice; it adds no real delay.
            Threading.Thread.Sleep(0)
            ' A failed start, such as the service already running or not installed, or a start
            ' that does not reach Running in time, is swallowed, and the wizard goes on to the
            ' next steps regardless.
            WinServiceAction(EnumAction.StartService, "GarroLia-Server")
        Catch ex As Exception

        End Try

        ' Only the SQL Server choice builds a database, and only after the service start attempt,
        ' with a one-second pause shown on the status label.
        If CInt(RadioGroupSQLType.EditValue) = 1 Then
            lblStatus.Text = "Status: Building SQL database and default tables."
            Application.DoEvents()
            Threading.Thread.Sleep(1000)
            ' This call sits outside any Try, so whatever it throws passes straight to
            ' btnFinish_Click's handlers.
            Dim myInstall As New MSSQLInstall
            myInstall.StartInstall()
        End If

    End Sub

    ''' <summary>
    ''' Writes the config file for the server
    ''' </summary>
    ''' <param name="Value">The value to set</param>
    ''' <remarks></remarks>
    Private Sub WriteServerConfigFileSQLConnection(ByVal Value As String)
        ' A plain text search-and-replace, not an XML edit. The config must contain this exact
        ' string, character for character; otherwise Replace finds nothing and the file is
        ' rewritten unchanged.
        Dim ConfigFileDefault As String = "Data Source=|DataDirectory|\GarroLiaDocsDatabase.sdf;Max Database Size = 4091"
        Dim ConfigFileNew As String = "Data Source=Localhost\SQLExpress;Initial Catalog=GarroLia-Docs;Integrated Security=True"
        ' The server's config is expected in the same folder as the running installer executable.
        Dim ConnectLocation As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "GarroLia.Docs.Server.exe.config")
        ' The whole file is read before the backup is taken, so the backup and the edit start from
        ' the same content.
        Dim ParserText As String = My.Computer.FileSystem.ReadAllText(ConnectLocation)
        ParserText = ParserText.Replace(ConfigFileDefault, ConfigFileNew)

        'Save config backup
        Dim configbackup As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "GarroLia.Docs.Server.exe.config.BackupOriginal")
        ' Only the first run takes the backup; a later run would copy the already edited file
        ' over the original.
        If Not My.Computer.FileSystem.FileExists(configbackup) Then
            My.Computer.FileSystem.CopyFile(ConnectLocation, configbackup, True)
        End If
        ' False means the file is overwritten, not appended to.
        My.Computer.FileSystem.WriteAllText(ConnectLocation, ParserText, False)
    End Sub

    ''' <summary>
    ''' Start, stop, or restart a Windows Service
    ''' </summary>
    ''' <param name="Action">StartService, SopService, RestartService</param>
    ''' <param name="ServiceName">The service to act against</param>
    ''' <remarks></remarks>
    Private Sub WinServiceAction(ByVal Action As EnumAction, ByVal ServiceName As String)
        ' 55-second limit for each WaitForStatus call. If the status is not reached in time,
        ' WaitForStatus throws System.ServiceProcess.TimeoutException.
        Dim SvcTimeSpan As New System.TimeSpan(0, 0, 55)
        Using sc As New ServiceController
            ' Always targets a service on this computer, looked up by its machine name.
            sc.MachineName = My.Computer.Name
            sc.ServiceName = ServiceName
            Select Case Action
                Case EnumAction.StartService
                    ' Start returns once the request is sent; the later steps need the server, so
                    ' the wait for Running follows. Start throws InvalidOperationException if the
                    ' service cannot be found or is already running.
                    sc.Start()
                    sc.WaitForStatus(ServiceControllerStatus.Running, SvcTimeSpan)
                Case EnumAction.StopService
                    ' Stop is only requested when the service is not already stopped, but the wait
                    ' runs in both cases, so an already-stopped service returns at once.
                    If sc.Status <> ServiceControllerStatus.Stopped Then
                        sc.Stop()
                    End If
                    sc.WaitForStatus(ServiceControllerStatus.Stopped, SvcTimeSpan)
                Case EnumAction.RestartService
                    ' Restart stops only a Running service. A service in any other state, for example
                    ' Paused, goes straight to Start.
                    If sc.Status = ServiceControllerStatus.Running Then
                        sc.Stop()
                        sc.WaitForStatus(ServiceControllerStatus.Stopped, SvcTimeSpan)
                    End If
                    ' Unlike StartService, nothing waits for the Running state after this.
                    sc.Start()
            End Select
        End Using
    End Sub

    ''' <summary>
    ''' Runs the whole setup in order. The service starts first because cabinet folders are created
    ''' through a remoting proxy to the server. The container comes before the cabinets because each
    ''' cabinet method reads the container list and uses its first row.
    ''' </summary>
    Private Sub btnFinish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFinish.Click

        Try
            ' Disabled first because the DoEvents calls below process queued clicks; leaving
            ' Finish enabled would let a second click start another run inside this one.
            btnFinish.Enabled = False
            btnBackFinish.Enabled = False
            Cursor = Cursors.WaitCursor

            lblStatus.Text = "Status: Starting Filer Express Server."
            MarqueeProgressBarControl1.Visible = True
            ' Shows and runs the marquee so the user sees activity during the long blocking steps.
            MarqueeProgressBarControl1.Properties.Stopped = False
            Application.DoEvents()

            ' One-second pause so the status text and marquee are visible before the service work
            ' starts.
            Threading.Thread.Sleep(1000)
            ''Starts the window service and modifies the config file if we need to
            StartServerWindowServiceAndEditConfigIfNeeded()

            ' Users and container are built next, after the service start attempt and any SQL
            ' Server install.
            lblStatus.Text = "Status: Building users and default containers."
            Application.DoEvents()
            Threading.Thread.Sleep(100)
            ''Create all of the users.
            If UsersCreated = False Then CreateDefaultUsers()
            UsersCreated = True
            ''Create the default container.
            If ContainerCreated = False Then CreateDefaultContainer()
            ContainerCreated = True

            ' Each checked cabinet is built on its own, in this fixed order. If one throws, the
            ' ones after it are skipped, but cabinets already built stay. Each built cabinet's box
            ' is unchecked, so Finish pressed again builds only the rest.
            If chkHealthCare.Checked = True Then
                lblStatus.Text = "Status: Building ""Health Care"" Cabinet."
                Application.DoEvents()
                Threading.Thread.Sleep(100)
                CreateHealthCareCabinet()
                chkHealthCare.Checked = False
            End If

            If chkHomeHealth.Checked = True Then
                lblStatus.Text = "Status: Building ""Home Health"" Cabinet."
                Application.DoEvents()
                Threading.Thread.Sleep(100)
                CreateHomeHealthCabinet()
                chkHomeHealth.Checked = False
            End If

            If chkCPA.Checked = True Then
                lblStatus.Text = "Status: Building ""CPA"" Cabinet."
                Application.DoEvents()
                Threading.Thread.Sleep(100)
                CreateCPACabinet()
                chkCPA.Checked = False
            End If

            If chkFinancialAdvisor.Checked = True Then
                lblStatus.Text = "Status: Building ""Financial Advisor"" Cabinet."
                Application.DoEvents()
                Threading.Thread.Sleep(100)
                CreateFinancialAdvisorCabinet()
                chkFinancialAdvisor.Checked = False
            End If

            If chkContractor.Checked = True Then
                lblStatus.Text = "Status: Building ""Contractor"" Cabinet."
                Application.DoEvents()
                Threading.Thread.Sleep(100)
                CreateContractorCabinet()
                chkContractor.Checked = False
            End If

            If chkInsurance.Checked = True Then
                lblStatus.Text = "Status: Building ""Insurance"" Cabinet."
                Application.DoEvents()
                Threading.Thread.Sleep(100)
                CreateInsuranceCabinet()
                chkInsurance.Checked = False
            End If

            If chkHumanResources.Checked = True Then
                lblStatus.Text = "Status: Building ""Human Resources"" Cabinet."
                Application.DoEvents()
                Threading.Thread.Sleep(100)
                CreateHumanResourcesCabinet()
                chkHumanResources.Checked = False
            End If

            ' Reached only when every step succeeded. Setting DialogResult on a form shown as a
            ' dialog closes it with OK.
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch [Rem] As RemotingException
            ' The handlers run from most to least specific type. Each resets the cursor and shows
            ' the exception type with its message, and the form stays open on the finish page.
            Cursor = Cursors.Default
            MessageBox.Show("Remoting.RemotingException" & vbNewLine & [Rem].Message)
        Catch Rse As ServerException
            Cursor = Cursors.Default
            MessageBox.Show("Remoting.ServerException" & vbNewLine & Rse.Message)
        Catch Ssex As Microsoft.SqlServer.Management.Smo.SmoException
            Cursor = Cursors.Default
            MessageBox.Show("SmoException" & vbNewLine & Ssex.Message)
        Catch Sqex As System.Data.SqlClient.SqlException
            Cursor = Cursors.Default
            MessageBox.Show("SqlException" & vbNewLine & Sqex.Message)
        Catch ex As Exception
            Cursor = Cursors.Default
            MessageBox.Show("Exception" & vbNewLine & ex.Message)
        Finally
            ' Runs on success as well as failure, so the buttons come back on. Pressing Finish
            ' again reruns the service start and the steps not yet done; users, container and
            ' cabinets already created are not created again.
            Cursor = Cursors.Default
            btnFinish.Enabled = True
            btnBackFinish.Enabled = True
            MarqueeProgressBarControl1.Visible = False
            MarqueeProgressBarControl1.Properties.Stopped = True
        End Try

    End Sub

    ''' <summary>
    ''' Passes each pending account to busUsers.CreateUser in list order. Any exception from the
    ''' first failing account stops the loop and is rethrown to btnFinish_Click. Accounts before the
    ''' failing one are already sent.
    ''' </summary>
    Private Sub CreateDefaultUsers()
        Try
            Dim bususers As New busUsers
            Dim tmpUserinfo As UserInfo, i As Integer

            ' Nodes holds only top-level nodes. That covers every account because btnAddUser_Click
            ' appends them all at root level.
            For i = 0 To tlstUsernames.Nodes.Count - 1
                ' CType unboxes a copy of the UserInfo stored in the node's Tag. Both fields were
                ' already trimmed when the node was added, so the Trim calls below change nothing.
                tmpUserinfo = CType(tlstUsernames.Nodes(i).Tag, UserInfo)
                ''Create All of the default users.
                bususers.CreateUser(tmpUserinfo.Username.Trim, tmpUserinfo.Password.Trim, False)
            Next

        Catch [Rem] As RemotingException
            Throw [Rem]
        Catch Rse As ServerException
            Throw Rse
        Catch Ssex As Microsoft.SqlServer.Management.Smo.SmoException
            Throw Ssex
        Catch Sqex As System.Data.SqlClient.SqlException
            Throw Sqex
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Registers one container named "Main" at the trimmed root path from page 1. The cabinet
    ''' methods later read the container list and use its first row.
    ''' </summary>
    Private Sub CreateDefaultContainer()
        Try
            Dim myBusCabinets As New busCabinets
            myBusCabinets.AddContainer("Main", txtContainerRoot.Text.Trim)
        Catch ssex As Microsoft.SqlServer.Management.Smo.SmoException
            Throw ssex
        Catch sqlex As SqlException
            Throw sqlex
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#Region "Create Default Cabinets "

    ''' <summary>
    ''' Builds the Human Resources cabinet with the same steps every cabinet method uses. It picks a
    ''' container, adds the cabinet, adds its indexes, creates the folder table, sets the primary
    ''' index, adds folder tabs, then asks the server to create the cabinet's folder. Exceptions are
    ''' rethrown unchanged to btnFinish_Click.
    ''' </summary>
    Private Sub CreateHumanResourcesCabinet()
        Try

            Dim CabinetID As Integer
            Dim ContainerID As Integer
            Dim CabinetFullPath As String
            Dim tmpBus As New busCabinets
            Dim dtblContainers As New DataTable

            ' Fills the table with the current containers. The first row's ContainerID is used; 1
            ' is used when the list is empty.
            tmpBus.GetContainerList(dtblContainers)

            If dtblContainers.Rows.Count > 0 Then
                ContainerID = CInt(dtblContainers.Rows(0).Item("ContainerID"))
            Else
                ContainerID = 1
            End If

            '' Cabinet Creation.

            CabinetID = tmpBus.AddCabinet("Human Resources", ContainerID)
            ' Cabinet Index Creation.
            tmpBus.AddCabinetIndex(CabinetID, "ID", 0, SharedItems.DataTypeFields.INTEGER)
            ' AddCabinetIndex takes cabinet ID, field name, position and a type. Here the type is
            ' INTEGER only for "ID", DATE for the date fields and TEXT for the rest.
            tmpBus.AddCabinetIndex(CabinetID, "SS#", 1, SharedItems.DataTypeFields.TEXT)

            ' Cabinet Search Index Creation.
            Dim CabinetPrimaryKeyIndexID As Integer = tmpBus.AddCabinetIndex(CabinetID, "Name (L,F,M)", 2, SharedItems.DataTypeFields.TEXT)
            ' The "Name (L,F,M)" index ID was kept above because SetPrimaryIdx needs the ID
            ' returned by AddCabinetIndex, not the position.
            tmpBus.AddCabinetIndex(CabinetID, "Address", 3, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "City", 4, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "State", 5, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Zip", 6, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Phone Number", 7, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Email Address", 8, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Department", 9, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Contact Date", 10, SharedItems.DataTypeFields.DATE)
            tmpBus.AddCabinetIndex(CabinetID, "Date Of Birth", 11, SharedItems.DataTypeFields.DATE)
            tmpBus.AddCabinetIndex(CabinetID, "Hire Date", 12, SharedItems.DataTypeFields.DATE)
            tmpBus.AddCabinetIndex(CabinetID, "Term Date", 13, SharedItems.DataTypeFields.DATE)
            tmpBus.AddCabinetIndex(CabinetID, "Date Terminated", 14, SharedItems.DataTypeFields.DATE)

            ' Cabinet Folder Table Creation.
            tmpBus.CreateFolderTable(CabinetID)
            ' Called only after CreateFolderTable, with the ID of the name index at position 2.
            tmpBus.SetPrimaryIdx(CabinetID, CabinetPrimaryKeyIndexID)

            ''Cabinet Tabs Creation.
            tmpBus.CreateFolderTab(CabinetID, "Background")
            tmpBus.CreateFolderTab(CabinetID, "Benefits")
            tmpBus.CreateFolderTab(CabinetID, "Correspondence")
            tmpBus.CreateFolderTab(CabinetID, "Licenses")
            tmpBus.CreateFolderTab(CabinetID, "Miscellaneous")

            ' All tab names are fixed text passed in this order. The grouping blank line has no
            ' effect.
            tmpBus.CreateFolderTab(CabinetID, "Application")
            tmpBus.CreateFolderTab(CabinetID, "CEU")
            tmpBus.CreateFolderTab(CabinetID, "Reviews")
            tmpBus.CreateFolderTab(CabinetID, "Timesheets")

            ' For example, a container path of D:\Docs and cabinet ID 7 gives
            ' D:\Docs\DocContainer\C7.
            CabinetFullPath = tmpBus.GetCabinetContainerPath(CabinetID)
            CabinetFullPath = Path.Combine(CabinetFullPath, String.Concat("DocContainer\C", CabinetID.ToString))

            ' Activator.GetObject only builds a proxy for the URL from SharedItems. No network
            ' call happens until CreateInitialCabinetFolder, so an unreachable server shows up
            ' there, usually as a RemotingException.
            Dim docTrf As busDocumentTransfer = _
                CType(Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)
            ''Create cabinet folder.
            docTrf.CreateInitialCabinetFolder(CabinetFullPath)

        Catch ssex As Microsoft.SqlServer.Management.Smo.SmoException
            Throw ssex
        Catch sqlex As SqlException
            Throw sqlex
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the CPA cabinet with the same steps as the Human Resources cabinet. "First Name" at
    ''' position 1 is the primary index, and "Last Name" is a separate field at position 2.
    ''' </summary>
    Private Sub CreateCPACabinet()
        Try

            Dim CabinetID As Integer
            Dim ContainerID As Integer
            Dim CabinetFullPath As String

            Dim tmpBus As New busCabinets
            Dim dtblContainers As New DataTable

            ' Same container choice as the other cabinet methods: the first listed container, or 1
            ' when none exist.
            tmpBus.GetContainerList(dtblContainers)

            If dtblContainers.Rows.Count > 0 Then
                ContainerID = CInt(dtblContainers.Rows(0).Item("ContainerID"))
            Else
                ContainerID = 1
            End If

            '' Cabinet Creation.

            CabinetID = tmpBus.AddCabinet("CPA", ContainerID)
            ' Cabinet Index Creation.
            tmpBus.AddCabinetIndex(CabinetID, "ID", 0, SharedItems.DataTypeFields.INTEGER)

            ' Cabinet Search Index Creation.
            Dim CabinetPrimaryKeyIndexID As Integer = tmpBus.AddCabinetIndex(CabinetID, "First Name", 1, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Last Name", 2, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Address 1", 3, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Address 2", 4, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "City", 5, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "State", 6, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Zip", 7, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Home Phone", 8, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Work Phone", 9, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Cell Phone", 10, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Company Name", 11, SharedItems.DataTypeFields.TEXT)
            ' Twelve text fields after "ID". Only "ID" has a type other than TEXT in this
            ' cabinet.
            tmpBus.AddCabinetIndex(CabinetID, "Personal", 12, SharedItems.DataTypeFields.TEXT)

            ' Cabinet Folder Table Creation.
            tmpBus.CreateFolderTable(CabinetID)
            ' The primary index here is "First Name", not a combined name field.
            tmpBus.SetPrimaryIdx(CabinetID, CabinetPrimaryKeyIndexID)

            ''Cabinet Tabs Creation.
            tmpBus.CreateFolderTab(CabinetID, "Personal Return")
            tmpBus.CreateFolderTab(CabinetID, "Comapany Return")
            tmpBus.CreateFolderTab(CabinetID, "A&A")
            tmpBus.CreateFolderTab(CabinetID, "Fixed Asset")
            tmpBus.CreateFolderTab(CabinetID, "Payroll")
            tmpBus.CreateFolderTab(CabinetID, "Write Ups")
            tmpBus.CreateFolderTab(CabinetID, "5500 Admin")
            tmpBus.CreateFolderTab(CabinetID, "K1s")
            tmpBus.CreateFolderTab(CabinetID, "Miscellaneous")
            tmpBus.CreateFolderTab(CabinetID, "Correspondence")

            ' Resolves to the container path plus DocContainer\C and the new cabinet ID, as in the
            ' other cabinet methods.
            CabinetFullPath = tmpBus.GetCabinetContainerPath(CabinetID)
            CabinetFullPath = Path.Combine(CabinetFullPath, String.Concat("DocContainer\C", CabinetID.ToString))

            Dim docTrf As busDocumentTransfer = _
                CType(Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)
            ''Create cabinet folder.
            docTrf.CreateInitialCabinetFolder(CabinetFullPath)

        Catch ssex As Microsoft.SqlServer.Management.Smo.SmoException
            Throw ssex
        Catch sqlex As SqlException
            Throw sqlex
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the Home Health cabinet. "Customer #" sits at position 1 and the combined "Name
    ''' (L,F,M)" field at position 2 is the primary index.
    ''' </summary>
    Private Sub CreateHomeHealthCabinet()
        Try

            Dim CabinetID As Integer
            Dim ContainerID As Integer
            Dim CabinetFullPath As String

            Dim tmpBus As New busCabinets
            Dim dtblContainers As New DataTable

            tmpBus.GetContainerList(dtblContainers)

            If dtblContainers.Rows.Count > 0 Then
                ContainerID = CInt(dtblContainers.Rows(0).Item("ContainerID"))
            Else
                ContainerID = 1
            End If

            '' Cabinet Creation.

            CabinetID = tmpBus.AddCabinet("Home Health", ContainerID)
            ' Cabinet Index Creation.
            tmpBus.AddCabinetIndex(CabinetID, "ID", 0, SharedItems.DataTypeFields.INTEGER)

            ' A customer number field placed ahead of the name field.
            tmpBus.AddCabinetIndex(CabinetID, "Customer #", 1, SharedItems.DataTypeFields.TEXT)
            ' Cabinet Search Index Creation.
            Dim CabinetPrimaryKeyIndexID As Integer = tmpBus.AddCabinetIndex(CabinetID, "Name (L,F,M)", 2, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Address 1", 3, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Address 2", 4, SharedItems.DataTypeFields.TEXT)

            tmpBus.AddCabinetIndex(CabinetID, "City", 5, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "State", 6, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Zip", 7, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Home Phone", 8, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Work Phone", 9, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Cell Phone", 10, SharedItems.DataTypeFields.TEXT)


            ' Cabinet Folder Table Creation.
            tmpBus.CreateFolderTable(CabinetID)
            ' Primary index set after the folder table exists, using the name index ID kept above.
            tmpBus.SetPrimaryIdx(CabinetID, CabinetPrimaryKeyIndexID)

            ''Cabinet Tabs Creation.
            tmpBus.CreateFolderTab(CabinetID, "CMNs")
            tmpBus.CreateFolderTab(CabinetID, "Order Forms")
            tmpBus.CreateFolderTab(CabinetID, "Delivery")
            tmpBus.CreateFolderTab(CabinetID, "Pickup")
            tmpBus.CreateFolderTab(CabinetID, "Insurance")
            tmpBus.CreateFolderTab(CabinetID, "Miscellaneous")
            tmpBus.CreateFolderTab(CabinetID, "Correspondence")

            ' Folder path follows the same container\DocContainer\C<ID> form as every other
            ' cabinet.
            CabinetFullPath = tmpBus.GetCabinetContainerPath(CabinetID)
            CabinetFullPath = Path.Combine(CabinetFullPath, String.Concat("DocContainer\C", CabinetID.ToString))

            Dim docTrf As busDocumentTransfer = _
                CType(Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)
            ''Create cabinet folder.
            docTrf.CreateInitialCabinetFolder(CabinetFullPath)

        Catch ssex As Microsoft.SqlServer.Management.Smo.SmoException
            Throw ssex
        Catch sqlex As SqlException
            Throw sqlex
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the Health Care cabinet. "Name (L,F,M)" is the primary index at position 2; after
    ''' "ID" the positions run from 2 to 13.
    ''' </summary>
    Private Sub CreateHealthCareCabinet()
        Try

            Dim CabinetID As Integer
            Dim ContainerID As Integer
            Dim CabinetFullPath As String

            Dim tmpBus As New busCabinets
            Dim dtblContainers As New DataTable

            tmpBus.GetContainerList(dtblContainers)

            If dtblContainers.Rows.Count > 0 Then
                ContainerID = CInt(dtblContainers.Rows(0).Item("ContainerID"))
            Else
                ContainerID = 1
            End If

            '' Cabinet Creation.

            CabinetID = tmpBus.AddCabinet("Health Care", ContainerID)
            ' Cabinet Index Creation.
            tmpBus.AddCabinetIndex(CabinetID, "ID", 0, SharedItems.DataTypeFields.INTEGER)

            ' Cabinet Search Index Creation.

            Dim CabinetPrimaryKeyIndexID As Integer = tmpBus.AddCabinetIndex(CabinetID, "Name (L,F,M)", 2, SharedItems.DataTypeFields.TEXT)

            ' The field name is passed exactly as written, including its trailing space.
            tmpBus.AddCabinetIndex(CabinetID, "Address ", 3, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "City", 4, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "State", 5, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Zip", 6, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Primary Ins", 7, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Secondary Ins", 8, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Spouse", 9, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Home Phone", 10, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Cell Phone", 11, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Email Address", 12, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Doctor Name", 13, SharedItems.DataTypeFields.TEXT)

            ' Cabinet Folder Table Creation.
            tmpBus.CreateFolderTable(CabinetID)
            ' The name field is the primary index, as in the Human Resources and Home Health
            ' cabinets.
            tmpBus.SetPrimaryIdx(CabinetID, CabinetPrimaryKeyIndexID)

            ''Cabinet Tabs Creation.
            tmpBus.CreateFolderTab(CabinetID, "Allergies")

            tmpBus.CreateFolderTab(CabinetID, "Problem List")
            tmpBus.CreateFolderTab(CabinetID, "Progress Notes")
            tmpBus.CreateFolderTab(CabinetID, "Labs")

            tmpBus.CreateFolderTab(CabinetID, "XRays")
            tmpBus.CreateFolderTab(CabinetID, "Ekg's")
            tmpBus.CreateFolderTab(CabinetID, "Messages")
            tmpBus.CreateFolderTab(CabinetID, "Procedure")
            tmpBus.CreateFolderTab(CabinetID, "Refferals")
            tmpBus.CreateFolderTab(CabinetID, "Hospital")

            tmpBus.CreateFolderTab(CabinetID, "History and Physical")
            tmpBus.CreateFolderTab(CabinetID, "Miscellaneous")
            tmpBus.CreateFolderTab(CabinetID, "Registration")
            tmpBus.CreateFolderTab(CabinetID, "Insurance")

            ' Same DocContainer\C<ID> path built under the cabinet's container path.
            CabinetFullPath = tmpBus.GetCabinetContainerPath(CabinetID)
            CabinetFullPath = Path.Combine(CabinetFullPath, String.Concat("DocContainer\C", CabinetID.ToString))

            Dim docTrf As busDocumentTransfer = _
                CType(Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)
            ''Create cabinet folder.
            docTrf.CreateInitialCabinetFolder(CabinetFullPath)
        Catch ssex As Microsoft.SqlServer.Management.Smo.SmoException
            Throw ssex
        Catch sqlex As SqlException
            Throw sqlex
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the Financial Advisor cabinet. "Name (L,F,M)" at position 1 is the primary index, and
    ''' "Date Of Birth" and "Work On Date" have the DATE type.
    ''' </summary>
    Private Sub CreateFinancialAdvisorCabinet()
        Try

            Dim CabinetID As Integer
            Dim ContainerID As Integer
            Dim CabinetFullPath As String

            Dim tmpBus As New busCabinets
            Dim dtblContainers As New DataTable

            tmpBus.GetContainerList(dtblContainers)

            If dtblContainers.Rows.Count > 0 Then
                ContainerID = CInt(dtblContainers.Rows(0).Item("ContainerID"))
            Else
                ContainerID = 1
            End If

            '' Cabinet Creation.

            CabinetID = tmpBus.AddCabinet("Financial Advisor", ContainerID)
            ' Cabinet Index Creation.
            tmpBus.AddCabinetIndex(CabinetID, "ID", 0, SharedItems.DataTypeFields.INTEGER)

            ' Cabinet Search Index Creation.
            Dim CabinetPrimaryKeyIndexID As Integer = tmpBus.AddCabinetIndex(CabinetID, "Name (L,F,M)", 1, SharedItems.DataTypeFields.TEXT)
            ' The following fields use positions 3 to 13.
            tmpBus.AddCabinetIndex(CabinetID, "Address ", 3, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "City", 4, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "State", 5, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Zip", 6, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Home Phone", 7, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Work Phone", 8, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Cell Phone", 9, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "SS#", 10, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Date Of Birth", 11, SharedItems.DataTypeFields.DATE)
            tmpBus.AddCabinetIndex(CabinetID, "Employer", 12, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Work On Date", 13, SharedItems.DataTypeFields.DATE)
            ' Cabinet Folder Table Creation.
            tmpBus.CreateFolderTable(CabinetID)
            ' Primary index is the name field created at position 1.
            tmpBus.SetPrimaryIdx(CabinetID, CabinetPrimaryKeyIndexID)

            ''Cabinet Tabs Creation.
            tmpBus.CreateFolderTab(CabinetID, "Annuities")
            tmpBus.CreateFolderTab(CabinetID, "Application")
            tmpBus.CreateFolderTab(CabinetID, "Brokerage")
            tmpBus.CreateFolderTab(CabinetID, "Check Rec & Del")
            tmpBus.CreateFolderTab(CabinetID, "Confirmations")
            tmpBus.CreateFolderTab(CabinetID, "Corespondence")
            tmpBus.CreateFolderTab(CabinetID, "Distributions")
            tmpBus.CreateFolderTab(CabinetID, "SAS CAF")
            tmpBus.CreateFolderTab(CabinetID, "SAS EOI")
            tmpBus.CreateFolderTab(CabinetID, "SAS Switch")
            tmpBus.CreateFolderTab(CabinetID, "Instructions")
            tmpBus.CreateFolderTab(CabinetID, "Payroll Forms")
            tmpBus.CreateFolderTab(CabinetID, "Statements")
            tmpBus.CreateFolderTab(CabinetID, "Trust")
            tmpBus.CreateFolderTab(CabinetID, "Portfolio Sheets")
            tmpBus.CreateFolderTab(CabinetID, "Miscellaneous")

            ' Folder path built the same way as in the other cabinet methods.
            CabinetFullPath = tmpBus.GetCabinetContainerPath(CabinetID)
            CabinetFullPath = Path.Combine(CabinetFullPath, String.Concat("DocContainer\C", CabinetID.ToString))

            Dim docTrf As busDocumentTransfer = _
                CType(Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)
            ''Create cabinet folder.
            docTrf.CreateInitialCabinetFolder(CabinetFullPath)
        Catch ssex As Microsoft.SqlServer.Management.Smo.SmoException
            Throw ssex
        Catch sqlex As SqlException
            Throw sqlex
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the Contractor cabinet. "Job #" at position 1 is the primary index, and "Start Date"
    ''' and "Competion Date" have the DATE type.
    ''' </summary>
    Private Sub CreateContractorCabinet()
        Try

            Dim CabinetID As Integer
            Dim ContainerID As Integer
            Dim CabinetFullPath As String

            Dim tmpBus As New busCabinets
            Dim dtblContainers As New DataTable

            tmpBus.GetContainerList(dtblContainers)

            If dtblContainers.Rows.Count > 0 Then
                ContainerID = CInt(dtblContainers.Rows(0).Item("ContainerID"))
            Else
                ContainerID = 1
            End If

            '' Cabinet Creation.

            CabinetID = tmpBus.AddCabinet("Contractor", ContainerID)
            ' Cabinet Index Creation.
            tmpBus.AddCabinetIndex(CabinetID, "ID", 0, SharedItems.DataTypeFields.INTEGER)

            ' Cabinet Search Index Creation.
            Dim CabinetPrimaryKeyIndexID As Integer = tmpBus.AddCabinetIndex(CabinetID, "Job #", 1, SharedItems.DataTypeFields.TEXT)
            ' The following fields use positions 3 to 11.
            tmpBus.AddCabinetIndex(CabinetID, "Company Name", 3, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Estimator", 4, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "PM", 5, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Customer #", 6, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Contact Name", 7, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Contact Phone", 8, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Start Date", 9, SharedItems.DataTypeFields.DATE)
            tmpBus.AddCabinetIndex(CabinetID, "Competion Date", 10, SharedItems.DataTypeFields.DATE)
            tmpBus.AddCabinetIndex(CabinetID, "Job Status", 11, SharedItems.DataTypeFields.TEXT)

            ' Cabinet Folder Table Creation.
            tmpBus.CreateFolderTable(CabinetID)
            ' Primary index is the job number field.
            tmpBus.SetPrimaryIdx(CabinetID, CabinetPrimaryKeyIndexID)

            ''Cabinet Tabs Creation.
            tmpBus.CreateFolderTab(CabinetID, "Contracts")
            tmpBus.CreateFolderTab(CabinetID, "CO's")
            tmpBus.CreateFolderTab(CabinetID, "Quotes Pending")
            tmpBus.CreateFolderTab(CabinetID, "Job Minutes")
            tmpBus.CreateFolderTab(CabinetID, "Inc. Corespondence")
            tmpBus.CreateFolderTab(CabinetID, "Outgoing Corespondence")
            tmpBus.CreateFolderTab(CabinetID, "Contract Bills")
            tmpBus.CreateFolderTab(CabinetID, "Extra Bills")
            tmpBus.CreateFolderTab(CabinetID, "Other Bills")
            tmpBus.CreateFolderTab(CabinetID, "Certificates")
            tmpBus.CreateFolderTab(CabinetID, "Permits")
            tmpBus.CreateFolderTab(CabinetID, "Payables")
            tmpBus.CreateFolderTab(CabinetID, "Statements")
            tmpBus.CreateFolderTab(CabinetID, "Work Orders")

            ' Folder path built the same way as in the other cabinet methods.
            CabinetFullPath = tmpBus.GetCabinetContainerPath(CabinetID)
            CabinetFullPath = Path.Combine(CabinetFullPath, String.Concat("DocContainer\C", CabinetID.ToString))

            Dim docTrf As busDocumentTransfer = _
                CType(Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)
            ''Create cabinet folder.
            docTrf.CreateInitialCabinetFolder(CabinetFullPath)
        Catch ssex As Microsoft.SqlServer.Management.Smo.SmoException
            Throw ssex
        Catch sqlex As SqlException
            Throw sqlex
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the Insurance cabinet. "Client ID" at position 1 is the primary index, the name field
    ''' sits at position 3, and "Date Found" has the DATE type.
    ''' </summary>
    Private Sub CreateInsuranceCabinet()
        Try

            Dim CabinetID As Integer
            Dim ContainerID As Integer
            Dim CabinetFullPath As String

            Dim tmpBus As New busCabinets
            Dim dtblContainers As New DataTable

            tmpBus.GetContainerList(dtblContainers)

            If dtblContainers.Rows.Count > 0 Then
                ContainerID = CInt(dtblContainers.Rows(0).Item("ContainerID"))
            Else
                ContainerID = 1
            End If

            '' Cabinet Creation.

            CabinetID = tmpBus.AddCabinet("Insurance", ContainerID)
            ' Cabinet Index Creation.
            tmpBus.AddCabinetIndex(CabinetID, "ID", 0, SharedItems.DataTypeFields.INTEGER)

            ' Cabinet Search Index Creation.
            Dim CabinetPrimaryKeyIndexID As Integer = tmpBus.AddCabinetIndex(CabinetID, "Client ID", 1, SharedItems.DataTypeFields.TEXT)
            ' The name field here is an ordinary index, not the primary one.
            tmpBus.AddCabinetIndex(CabinetID, "Name (L,F,M)", 3, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Address", 4, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "City", 5, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "State", 6, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Zip", 7, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Spouse", 8, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Home Phone", 9, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Cell Phone", 10, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Work Phone", 11, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Fax", 12, SharedItems.DataTypeFields.TEXT)

            tmpBus.AddCabinetIndex(CabinetID, "Status", 13, SharedItems.DataTypeFields.TEXT)
            tmpBus.AddCabinetIndex(CabinetID, "Date Found", 14, SharedItems.DataTypeFields.DATE)

            ' Cabinet Folder Table Creation.
            tmpBus.CreateFolderTable(CabinetID)
            ' Primary index is the client ID field.
            tmpBus.SetPrimaryIdx(CabinetID, CabinetPrimaryKeyIndexID)

            ''Cabinet Tabs Creation.
            tmpBus.CreateFolderTab(CabinetID, "Auto")
            tmpBus.CreateFolderTab(CabinetID, "Homeowners")
            tmpBus.CreateFolderTab(CabinetID, "Personal Umbrella")
            tmpBus.CreateFolderTab(CabinetID, "Dwelling Fire")
            tmpBus.CreateFolderTab(CabinetID, "Boats/Watercraft")
            tmpBus.CreateFolderTab(CabinetID, "Motor Home/Trailors")
            tmpBus.CreateFolderTab(CabinetID, "Commercial Property")
            tmpBus.CreateFolderTab(CabinetID, "Commercial Liability")
            tmpBus.CreateFolderTab(CabinetID, "Worker Compensation")
            tmpBus.CreateFolderTab(CabinetID, "Commercial Auto")
            tmpBus.CreateFolderTab(CabinetID, "Bonds")
            tmpBus.CreateFolderTab(CabinetID, "Claims")
            tmpBus.CreateFolderTab(CabinetID, "Motorcycle")
            tmpBus.CreateFolderTab(CabinetID, "Earthquake")
            tmpBus.CreateFolderTab(CabinetID, "Flood")
            tmpBus.CreateFolderTab(CabinetID, "Life")
            tmpBus.CreateFolderTab(CabinetID, "Health")
            tmpBus.CreateFolderTab(CabinetID, "Annuities")
            tmpBus.CreateFolderTab(CabinetID, "Quotes")
            tmpBus.CreateFolderTab(CabinetID, "Miscellaneous")


            ' Folder path built the same way as in the other cabinet methods.
            CabinetFullPath = tmpBus.GetCabinetContainerPath(CabinetID)
            CabinetFullPath = Path.Combine(CabinetFullPath, String.Concat("DocContainer\C", CabinetID.ToString))

            Dim docTrf As busDocumentTransfer = _
                CType(Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)
            ''Create cabinet folder.
            docTrf.CreateInitialCabinetFolder(CabinetFullPath)
        Catch ssex As Microsoft.SqlServer.Management.Smo.SmoException
            Throw ssex
        Catch sqlex As SqlException
            Throw sqlex
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Browse button on page 1. It opens a folder picker and copies the chosen path into the root
    ''' text box.
    ''' </summary>
    Private Sub SimpleButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton1.Click

        Try
            Dim fbrBrowser As New FolderBrowserDialog

            ' The picker starts at the typed folder only when that folder exists; otherwise it
            ' opens at its default location.
            If Directory.Exists(txtContainerRoot.Text.Trim) Then
                fbrBrowser.SelectedPath = txtContainerRoot.Text.Trim
            End If

            fbrBrowser.ShowNewFolderButton = True

            ' Cancel in the picker leaves the text box unchanged. Any exception from the dialog is
            ' ignored.
            If fbrBrowser.ShowDialog = DialogResult.OK Then
                txtContainerRoot.Text = fbrBrowser.SelectedPath.Trim
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Builds the designer controls; all setup beyond that happens in the Load handler.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>The start: the wizard runs as a dialog, so a successful Finish (DialogResult OK) closes it and ends the program.</summary>
    Public Shared Sub Main()
        Call New frmSetDefaults().ShowDialog()
    End Sub

    Private Sub SetFolderPermissions()

    End Sub

#Region "CancelOperations"

    ''' <summary>
    ''' Asks for confirmation, then closes without setting DialogResult, so a caller showing this as
    ''' a dialog gets Cancel. Nothing has been created on the server at this point unless Finish
    ''' already ran.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim strmsg As String = "Are you sure you want to cancel the default cabinet setup?"

        If XtraMessageBox.Show(strmsg, "Filer Express", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

#End Region

#Region "Add Username Operations"

    ''' <summary>
    ''' Adds one account to the pending list. Checks run in this order: blank username, blank
    ''' password, password match, duplicate name. The first failed check shows a message and adds
    ''' nothing.
    ''' </summary>
    Private Sub btnAddUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddUser.Click

        'Check to see if username is null or empty.
        If (String.IsNullOrEmpty(txtUsername.Text.Trim) = True) Then
            XtraMessageBox.Show("Please enter a username first.", "Filer Express", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'Check to see if password is null or empty.
        If (String.IsNullOrEmpty(txtPassword.Text.Trim) = True) Then
            ' The check uses the trimmed password, so a password of only spaces counts as blank.
            XtraMessageBox.Show("Password cannot be blank.", "Filer Express", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The match compares untrimmed text, but the stored password is trimmed. For example, "
        ' abc " typed in both boxes passes and is saved as "abc".
        If (txtPassword.Text <> txtConfirmPassword.Text) Then
            XtraMessageBox.Show("Passwords do not match.", "Filer Express", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'Check to see if we already have this user.
        Dim bFound As Boolean = False

        Dim tNode As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' Scans the existing nodes and compares trimmed usernames, so "bob " matches an existing
        ' "bob".
        For Each tNode In tlstUsernames.Nodes
            Dim tmpUser As UserInfo = CType(tNode.Tag, UserInfo)
            If (tmpUser.Username.Trim = txtUsername.Text.Trim) Then
                bFound = True
                Exit For
            End If
        Next

        'If we already have this user then warn the user and exit.
        If bFound = True Then
            XtraMessageBox.Show("User is already in the list.", "Filer Express", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'we don't have this user then add the user to the list.
        Dim tmpParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode
        tmpParentNode = Nothing
        ' AppendNode with Nothing as parent adds a root-level node. That keeps every account at
        ' the level CreateDefaultUsers and the duplicate check iterate.
        Dim tmpNode As DevExpress.XtraTreeList.Nodes.TreeListNode = tlstUsernames.AppendNode(Nothing, tmpParentNode)
        ' Only column t1 gets a value; column t2 just shows the delete button editor.
        tmpNode.SetValue("t1", txtUsername.Text.Trim)


        Dim tmpUserinfo As New UserInfo
        tmpUserinfo.Username = txtUsername.Text.Trim
        tmpUserinfo.Password = txtPassword.Text.Trim
        ' The node's Tag carries the full account, with the password, until CreateDefaultUsers
        ' reads it back.
        tmpNode.Tag = tmpUserinfo

        'Clear textbox values.
        txtUsername.Text = String.Empty
        txtPassword.Text = String.Empty
        txtConfirmPassword.Text = String.Empty
        txtUsername.Focus()
        txtUsername.Select()
    End Sub

    ''' <summary>
    ''' Delete button in the t2 column. It removes whichever node is focused; if removal throws, for
    ''' example with no focused node, the exception is ignored.
    ''' </summary>
    Private Sub RepositoryItemButtonEdit1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepositoryItemButtonEdit1.Click
        Try
            tlstUsernames.Nodes.Remove(tlstUsernames.FocusedNode)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter in the username box moves to the password box.
    ''' </summary>
    Private Sub txtUsername_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUsername.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPassword.Focus()
            txtPassword.Select()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the password box moves to the confirmation box.
    ''' </summary>
    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtConfirmPassword.Focus()
            txtConfirmPassword.Select()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the confirmation box runs the Add button's handler, so a whole account can be
    ''' entered from the keyboard.
    ''' </summary>
    Private Sub txtConfirmPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConfirmPassword.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnAddUser.PerformClick()
        End If
    End Sub

#End Region

End Class
