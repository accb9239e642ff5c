Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.Skins
Imports DevExpress.UserSkins
Imports GarroLia.Docs.Framework.Core
Imports GarroLia.Docs.Framework.Business
Imports GarroLia.Docs.Framework.UI
Imports System.Security.Cryptography


''' <summary>
''' Main window that hosts the cabinet browser as a child form, runs the login dialog from Load,
''' keeps the licence alive from a background worker and turns files dropped in the monitored folder
''' into filing requests.
''' </summary>
Public Class frmContainer

    ''' <summary>
    ''' Borderless child form that fills the client area. It is created in InitItems before the
    ''' login dialog, so LoginOk and the watcher handler can reach it.
    ''' </summary>
    Private WithEvents ICabinetContainer As frmCabinetContainer
    ''' <summary>
    ''' The one frmSaveIt window shared by all dropped files. It is replaced only once it has been
    ''' disposed.
    ''' </summary>
    Private ISaveIt As frmSaveIt

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        ' Registers the DevExpress bonus skins so a skin picked through the look-and-feel
        ' component can be found by name.
        BonusSkins.Register()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' Set when the login dialog is cancelled. The close then goes ahead with e.Cancel at its
        ' default of False, without the prompt, settings save or logout.
        If SharedItems.ShutItDown = True Then
            Exit Sub
        End If

        ' When the exit prompt is switched off, the form closes at once; cabinets are not closed,
        ' settings are not saved and the user is not logged out.
        If My.Settings.DontShowExitMessageOnClose = False Then
            Dim fClose As New frmCloseBox
            If fClose.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Cabinets close first, then window size and shared settings are saved, and logout
                ' comes last. Any exception is swallowed, so the window still closes.
                Try
                    GracefullyCloseAllCabinets()
                    HandleCloseSettings()
                    SaveGlobalSettings()
                    Dim busUsrs As New GarroLia.Docs.Framework.Business.busUsers
                    busUsrs.LogOut()
                Catch ex As Exception

                End Try

                e.Cancel = False
            Else
                e.Cancel = True
            End If
        Else
            e.Cancel = False
        End If

    End Sub

    ''' <summary>
    ''' Handler for frmLogin.LoginOk, attached in Load. It persists the login choices, then starts
    ''' the folder watcher, opens a cabinet and begins the licence heartbeat.
    ''' </summary>
    Private Sub ILogin_LoginOk(ByVal RememberPwd As Boolean, ByVal LastUsrName As String, ByVal LastPwd As String)
        Try
            Application.DoEvents()
            Me.TopMost = False
            My.Settings.RememberPwd = RememberPwd
            My.Settings.LastUserName = LastUsrName
            ' The password is kept only in its DPAPI-protected Base64 form. UnprotectSetting
            ' reverses this in Load.
            My.Settings.LastUserPassword = ProtectSetting(LastPwd)
            My.Settings.Save()
            SetupDirectoryFileMonitor()
            ICabinetContainer.OpenCabinet()
            Application.DoEvents()

            ' RunWorkerAsync throws if the worker is already running; a second LoginOk would end
            ' up in the Catch.
            Me.BGWorkerKeepLoginValid.RunWorkerAsync()
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Encrypts with DPAPI in CurrentUser scope, so only the same Windows account can decrypt the
    ''' result. Null or empty input is returned as is.
    ''' </summary>
    Private Shared Function ProtectSetting(ByVal value As String) As String
        If String.IsNullOrEmpty(value) Then
            Return value
        End If
        Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(value)
        Return Convert.ToBase64String(ProtectedData.Protect(data, Nothing, DataProtectionScope.CurrentUser))
    End Function

    ''' <summary>
    ''' Returns the input unchanged when it is not Base64 (FormatException) or cannot be decrypted
    ''' for this user (CryptographicException). A stored value that was never protected therefore
    ''' reaches the login form as it was written.
    ''' </summary>
    Private Shared Function UnprotectSetting(ByVal value As String) As String
        If String.IsNullOrEmpty(value) Then
            Return value
        End If
        Try
            Dim data As Byte() = ProtectedData.Unprotect(Convert.FromBase64String(value), Nothing, DataProtectionScope.CurrentUser)
            Return System.Text.Encoding.UTF8.GetString(data)
        Catch ex As FormatException
            Return value
        Catch ex As CryptographicException
            Return value
        End Try
    End Function

    ''' <summary>
    ''' Each step has its own Try, so a failure closing cabinets still lets the windows folder
    ''' cleanup run.
    ''' </summary>
    Private Sub GracefullyCloseAllCabinets()
        Try
            ICabinetContainer.CloseCabinetsGracefully()
        Catch ex As Exception

        End Try

        Try
            Dim busDocs As New GarroLia.Docs.Framework.Business.busDocuments
            busDocs.CleanUpWindowsFolder()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Called in Load before Show, so the first paint already has the saved size.
    ''' </summary>
    Private Sub HandleStartupSettings()
        Try
            If My.Settings.StartUpMax = True Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal

                Dim intStartUpWidth As Integer = My.Settings.StartUpWidth
                Dim intStartUpHeight As Integer = My.Settings.StartupHeight

                ' Width below 300 becomes 800 and height below 100 becomes 550; stored values of 0
                ' by 0 give 800 by 550. The form's MinimumSize of 800 by 600 then raises the
                ' height to 600.
                If intStartUpWidth < 300 Then
                    intStartUpWidth = 800
                End If

                If intStartUpHeight < 100 Then
                    intStartUpHeight = 550
                End If

                Me.Size = New Size(intStartUpWidth, intStartUpHeight)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors HandleStartupSettings. A maximized window stores only the flag and keeps the last
    ''' normal size, a minimized one keeps both as they were stored, and the Finally saves
    ''' whatever was set before any exception.
    ''' </summary>
    Private Sub HandleCloseSettings()
        Try
            If Me.WindowState = FormWindowState.Maximized Then
                My.Settings.StartUpMax = True

            ElseIf Me.WindowState = FormWindowState.Normal Then
                My.Settings.StartUpMax = False
                Dim intStartUpWidth As Integer = Me.Width
                Dim intStartUpHeight As Integer = Me.Height

                If intStartUpWidth < 300 Then
                    intStartUpWidth = 800
                End If

                If intStartUpHeight < 100 Then
                    intStartUpHeight = 550
                End If

                My.Settings.StartUpWidth = intStartUpWidth
                My.Settings.StartupHeight = intStartUpHeight


            End If
        Catch ex As Exception
            'We do not really care about this. 
        Finally
            My.Settings.Save()

        End Try
    End Sub

    ''' <summary>
    ''' An empty or blank MonitorPath uses a folder named FenleNixMonitor under My Documents,
    ''' creating it when needed. The word "disable", in any case, stops the watcher. A path that
    ''' doesn't exist leaves the watcher as it was.
    ''' </summary>
    Private Sub SetupDirectoryFileMonitor()
        Try
            If String.IsNullOrEmpty(My.Settings.MonitorPath.Trim) = True Then
                Dim strSysDir As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "FenleNixMonitor")
                If System.IO.Directory.Exists(strSysDir) = False Then
                    System.IO.Directory.CreateDirectory(strSysDir)
                End If
                Me.FileSystemWatcher1.Path = strSysDir
                Me.FileSystemWatcher1.EnableRaisingEvents = True

            Else
                If My.Settings.MonitorPath.ToLower.Trim = "disable" Then
                    Me.FileSystemWatcher1.EnableRaisingEvents = False
                Else
                    If System.IO.Directory.Exists(My.Settings.MonitorPath.Trim) Then
                        Me.FileSystemWatcher1.Path = My.Settings.MonitorPath.Trim
                        Me.FileSystemWatcher1.EnableRaisingEvents = True
                    End If
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Order matters here: size is restored, the main window is shown and painted behind the modal
    ''' login, and InitItems builds the cabinet form that LoginOk later opens.
    ''' </summary>
    Private Sub frmContainer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            HandleStartupSettings()
            Me.Show()
            Me.Refresh()
            InitItems()
            Dim fLogin As New frmLogin(My.Settings.RememberPwd, My.Settings.LastUserName, UnprotectSetting(My.Settings.LastUserPassword))
            AddHandler fLogin.LoginOk, AddressOf ILogin_LoginOk
            If fLogin.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.Refresh()
            Else
                ' Setting ShutItDown before Close makes OnFormClosing skip the exit prompt. The close
                ' is queued, since Mono cannot finish showing a form closed inside its Load.
                SharedItems.ShutItDown = True
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            End If

        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' LoadGlobalSettings fills SharedItems before the cabinet form is constructed.
    ''' </summary>
    Private Sub InitItems()
        LoadGlobalSettings()

        ICabinetContainer = New frmCabinetContainer
        ' A Form must have TopLevel set to False before it can be added to another control's
        ' Controls collection.
        ICabinetContainer.TopLevel = False
        ICabinetContainer.FormBorderStyle = FormBorderStyle.None
        ICabinetContainer.Dock = DockStyle.Fill
        ICabinetContainer.Show()
        Me.Controls.Add(ICabinetContainer)

    End Sub

    Private Sub LoadGlobalSettings()
        Try
            ' Upgrade pulls user settings forward from an earlier build. The cleared flag is
            ' written by the next Save, which happens on the close paths, so later starts skip the
            ' upgrade.
            If My.Settings.IsUpgradeSettingsRequired Then
                My.Settings.Upgrade()
                My.Settings.IsUpgradeSettingsRequired = False
            End If

            SharedItems.ShowFolderIndexes = My.Settings.ShowFolderIndexes
            SharedItems.ShowFolderNotes = My.Settings.ShowFolderNotes
            SharedItems.ShowDocsOnBottom = My.Settings.ShowDocsOnBottom
            SharedItems.ShowDocTabs = My.Settings.ShowDocTabs
            SharedItems.LastSimpleTemplateIDNew = My.Settings.LastSimpleTemplateIDNew
            SharedItems.LastSimpleManagerIDScan = My.Settings.LastSimpleManagerIDScan
            SharedItems.LastSimpleTemplateIDScan = My.Settings.LastSimpleTemplateIDScan
            SharedItems.LastOpenedCabinetID = My.Settings.LastOpenedCabinetID
            SharedItems.FolderSplitWidth = My.Settings.FolderSplitWidth
            SharedItems.DocumentSplitWidth = My.Settings.DocumentSplitWidth
            SharedItems.MainSplitWidth = My.Settings.MainSplitWidth
            SharedItems.PreviewEnabled = My.Settings.PreviewEnabled

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Writes back what LoadGlobalSettings reads, plus PreviewOnBottom and MaxReturnCountForSQL,
    ''' which are not read into SharedItems there. The Finally saves even if a copy fails part way.
    ''' </summary>
    Private Sub SaveGlobalSettings()
        Try


            My.Settings.ShowFolderIndexes = SharedItems.ShowFolderIndexes
            My.Settings.ShowFolderNotes = SharedItems.ShowFolderNotes
            My.Settings.ShowDocsOnBottom = SharedItems.ShowDocsOnBottom
            My.Settings.ShowDocTabs = SharedItems.ShowDocTabs
            My.Settings.LastSimpleTemplateIDNew = SharedItems.LastSimpleTemplateIDNew
            My.Settings.LastSimpleManagerIDScan = SharedItems.LastSimpleManagerIDScan
            My.Settings.LastSimpleTemplateIDScan = SharedItems.LastSimpleTemplateIDScan
            My.Settings.LastOpenedCabinetID = SharedItems.LastOpenedCabinetID
            My.Settings.PreviewOnBottom = SharedItems.PreviewOnBottom
            My.Settings.FolderSplitWidth = SharedItems.FolderSplitWidth
            My.Settings.DocumentSplitWidth = SharedItems.DocumentSplitWidth
            My.Settings.MainSplitWidth = SharedItems.MainSplitWidth
            My.Settings.PreviewEnabled = SharedItems.PreviewEnabled
            My.Settings.MaxReturnCountForSQL = SharedItems.MaxReturnCountForSQL

        Catch ex As Exception
        Finally
            My.Settings.Save()

        End Try
    End Sub

    ''' <summary>
    ''' Runs on a worker thread. The loop has no exit, so it calls KeepLicUpToDate with the current
    ''' LoginUniqueID every 20000 ms (20 seconds) for the life of the process. A failed call is
    ''' ignored and retried on the next pass.
    ''' </summary>
    Private Sub BGWorkerKeepLoginValid_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGWorkerKeepLoginValid.DoWork
        Try
            Dim boolDone As Boolean = False
            Do While boolDone = False
                Try
                    Dim bUsers As New GarroLia.Docs.Framework.Business.busUsers
                    bUsers.KeepLicUpToDate(SharedItems.LoginUniqueID)
                Catch ex As Exception

                End Try
                Threading.Thread.Sleep(20000)
            Loop

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' SynchronizingObject is the form, so this runs on the UI thread and may create and show forms
    ''' directly.
    ''' </summary>
    Private Sub FileSystemWatcher1_Created(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Created
        Try
            ' The first file opens a new SaveIt window, seeded with the cabinet and folder open at
            ' that moment. Later files are appended to the same window until it is closed and
            ' disposed.
            If ISaveIt Is Nothing OrElse ISaveIt.IsDisposed = True Then
                ISaveIt = New frmSaveIt(e.FullPath.Trim)
                ISaveIt.StartPosition = FormStartPosition.Manual
                ' Places the window at the bottom-left of the working area; a working height of
                ' 1040 and a window height of 300 give a location of (0, 740).
                ISaveIt.Location = New Point(0, My.Computer.Screen.WorkingArea.Height - ISaveIt.Height)

                ISaveIt.Show()
                ISaveIt.SetInfo(Me.ICabinetContainer.GetCurrentCabinetID, Me.ICabinetContainer.GetCurrentFolderID)


            Else
                ISaveIt.AddNewItem(e.FullPath.Trim)
                ISaveIt.Show()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Goes through OnFormClosing, so the exit prompt and the save and logout steps apply.
        Me.Close()

    End Sub

    Private Sub RestoreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreToolStripMenuItem.Click
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub ShowSaveItLocationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowSaveItLocationToolStripMenuItem.Click
        Try
            ' Mirrors the fallback in SetupDirectoryFileMonitor. A configured value is shown as
            ' written, including "disable" or a folder that doesn't exist.
            If String.IsNullOrEmpty(My.Settings.MonitorPath.Trim) = True Then
                Dim strSysDir As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "FenleNixMonitor")
                XtraMessageBox.Show(String.Format("Save It directory set to: {0}", strSysDir.Trim))
            Else
                XtraMessageBox.Show(String.Format("Save It directory set to: {0}", My.Settings.MonitorPath.Trim))
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Try
            ' Like the Restore menu item, this returns the window to Normal from either minimized
            ' or maximized.
            Me.WindowState = FormWindowState.Normal
        Catch ex As Exception

        End Try
    End Sub
End Class
