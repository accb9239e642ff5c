Imports System.Collections.Generic
Imports System.Text
Imports System.IO
Imports Vintasoft.Imaging
Imports Vintasoft.Imaging.Encoders
Imports Vintasoft.Twain
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' False until the first Closing request has been handled. ExitApplication reads it to decide
    ''' whether to cancel that close, and it is set to True after either branch, so every later
    ''' close request goes through.
    ''' </summary>
    Private ExitPending As Boolean


    ''' <summary>
    ''' Pressing Escape anywhere in the form starts the same save-and-exit path as the menu item.
    ''' The key is still passed on to the base class. If anything throws, False is returned, meaning
    ''' the key counts as unhandled.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Try
            ' The key code is read from the raw message's WParam instead of from keyData. A
            ' modifier held with Escape therefore does not stop the match.
            If msg.WParam.ToInt32 = Keys.Escape Then
                NewExit()
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Handles the Closing event. Example: the user clicks the window's close box while ExitPending
    ''' is False. The close is cancelled and NewExit decides whether to save first. ExitPending then
    ''' becomes True, so the close that NewExit's Application.Exit raises, or any later one, is
    ''' allowed.
    ''' </summary>
    Public Sub ExitApplication(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If ExitPending = False Then
            e.Cancel = True
            NewExit()
        Else
            e.Cancel = False
        End If
        ExitPending = True

    End Sub

    ''' <summary>
    ''' Set to True on every path through NewExit and SaveImage before the save starts. SaveImage
    ''' checks it first and leaves at once if a save is already under way.
    ''' </summary>
    Private SaveImageAlreadyWorking As Boolean
    ''' <summary>
    ''' IsNewScan and IsOpen come from the first command-line argument. Both stay False when that
    ''' argument is neither /scan nor /open.
    ''' </summary>
    Private IsNewScan As Boolean
    Private IsOpen As Boolean

    ''' <summary>
    ''' Saves, then always ends the application. If SaveImage rethrows an error, the message is
    ''' shown and the application still exits.
    ''' </summary>
    Private Sub SaveAndExit()
        Try
            SaveImage()
            Application.Exit()
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Application.Exit()
        End Try


    End Sub

    ''' <summary>
    ''' Writes every page in the viewer back to FilePath as one TIFF. Each guard below ends the
    ''' application without writing: a save already running, no pages, or no target path.
    ''' </summary>
    Private Sub SaveImage()
        Try
            'limit to one--don't call this if it is already working
            If SaveImageAlreadyWorking = True Then
                SaveImageAlreadyWorking = True
                Application.Exit()
                Exit Sub
            End If
            If ImageViewer1.Images.Count = 0 Then
                SaveImageAlreadyWorking = True
                Application.Exit()
                Exit Sub
            End If

            If FilePath.Trim Is Nothing OrElse String.IsNullOrEmpty(FilePath.Trim) Then
                SaveImageAlreadyWorking = True
                Application.Exit()
                Exit Sub
            End If

            ' Set before the save, so a second call reaching the guard above exits instead of
            ' saving again.
            SaveImageAlreadyWorking = True
            'if we have an open file
            If Not String.IsNullOrEmpty(FilePath.Trim) And ImageViewer1.Images.Count > 0 Then
                ' The progress handler is attached before Save, so Images_ImageSaved receives the
                ' progress reports for this save.
                AddHandler ImageViewer1.Images.ImageSaved, AddressOf Images_ImageSaved
                ' FindEncoder chooses an encoder from the path. The CType on the next line only
                ' succeeds for a TIFF encoder, so FilePath must name a TIFF file.
                Dim encoder As Encoders.TiffEncoder = CType(AvailableEncoders.FindEncoder(FilePath), Encoders.TiffEncoder)
                ' CreateNewFile rewrites the file from the viewer's pages instead of adding them
                ' to the pages already in it. LZW keeps the pages compressed without loss.
                encoder.CreateNewFile = True
                encoder.Compression = Vintasoft.Imaging.Tiff.TiffCompression.LZW
                'if it is a tif, check to see if we use LZW to prevent adding a new file
                ImageViewer1.Images.Save(FilePath, encoder)

                'don't know why, but without this LZW encoding we can't save
                'if the filename is c:\people\faces.tif but it can use faces.tif
                'sowe gotta" save as" filepath.trim
                'if the filename is passed in with media chars and all
                'use this to save
                ' The application ends only once Save has returned, that is after every page is
                ' written.
                Application.Exit()
            Else
                'no open file
                SaveImageAlreadyWorking = True
                Application.Exit()
            End If

        Catch ex As Exception
            ' Rethrown so that SaveAndExit shows the message before exiting.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Progress handler for saves started by NewExit and SaveImage. Each report updates the status
    ''' bar, e.g. "Saving images: 40%". The report at 100 comes while Save is still running, so
    ''' the file is copied and the application ended by the callers, after Save returns.
    ''' </summary>
    Private Sub Images_ImageSaved(ByVal sender As Object, ByVal e As Vintasoft.Imaging.ImageSavedEventArgs)
        lblStatus.Caption = String.Format("Saving images: {0}%", e.Progress.ToString())
    End Sub


    ' THIS IS FOR BATCH SCAN!!! JUST RIDICULOUSLY SIMPLE TO DO!!
    Public WithEvents VSTwain1 As New VSTwain
    ''' <summary>
    ''' The path given as the second command-line argument. It is the file that OpenDoc loads and
    ''' that the exit paths overwrite.
    ''' </summary>
    Dim FilePath As String
    ''' <summary>
    ''' Loaded from My.Settings in Form1_Load and used to decide whether the source picker must be
    ''' shown for a new scan.
    ''' </summary>
    Dim TwainSourceString As String

    ''' <summary>
    ''' Reset in Form1_Load together with the three flags below.
    ''' </summary>
    Public imageNum As Long
    Private flagDeviceIsWorking As Boolean
    Private flagStopImageProcessing As Boolean
    Private flagImageInProcessing As Boolean

    ''' <summary>
    ''' Reads the launch arguments, e.g. "/open C:\scans\a.tif". The first argument is compared
    ''' after Trim and is case sensitive, so "/OPEN" sets neither flag. The second argument, when
    ''' present, becomes FilePath unchanged. Any exception is swallowed, leaving the flags and the
    ''' path as they were.
    ''' </summary>
    Private Sub GetCommandLineInfo()
        Try
            'here comes the command line!!! yeehaw!

            'if we are passed in /scan clow out with the command line params
            If My.Application.CommandLineArgs.Count >= 1 AndAlso My.Application.CommandLineArgs.Item(0).Trim = "/scan" Then
                IsNewScan = True
                IsOpen = False
            ElseIf My.Application.CommandLineArgs.Count >= 1 AndAlso My.Application.CommandLineArgs.Item(0).Trim = "/open" Then
                IsNewScan = False
                IsOpen = True
            End If

            'if we ave a file path, set it up for processing
            If My.Application.CommandLineArgs.Count >= 2 Then
                FilePath = My.Application.CommandLineArgs.Item(1)
            End If

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Paths that DeleteTempFiles removes. Nothing adds to it.
    ''' </summary>
    Private ListOfFileToDelete As New List(Of String)

    ''' <summary>
    ''' Disposes the viewer and its images first and only then deletes the listed files. Each
    ''' deletion has its own Try, so one locked or missing file does not stop the rest.
    ''' </summary>
    Private Sub DeleteTempFiles()
        Try
            ImageViewer1.Images.Dispose()
            ImageViewer1.Dispose()
        Catch ex As Exception

        End Try

        Try
            For Each tempfile As String In ListOfFileToDelete
                Try
                    If My.Computer.FileSystem.FileExists(tempfile) = True Then
                        My.Computer.FileSystem.DeleteFile(tempfile)
                    End If
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Stores the window geometry first, then the scanner and view options, in My.Settings. The
    ''' Finally block makes sure Save runs even if reading a value, such as the product name of the
    ''' current SourceIndex, throws part way through.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            HandleCloseSettings()

            ' The product name of the source selected now is what Form1_Load matches against on
            ' the next start.
            My.Settings.TwainSourceString = VSTwain1.GetSourceProductName(VSTwain1.SourceIndex)
            My.Settings.ShowPickScannerOnStart = Me.barbtnShowScannerUIOnLoad.Checked
            My.Settings.ShowIndicators = Me.barChkShowIndicators.Checked
            My.Settings.IsScannerUIModal = Me.barchkIsModalScannerInterface.Checked
            My.Settings.UserScanerUIOnScan = Me.barchkShowScannerInterface.Checked
            My.Settings.DisableScannerUIAfterAcquire = Me.barchkDisableAfterAcquire.Checked
            My.Settings.AutoScanOnStartup = Me.barchkAutoScanOnStartup.Checked
            My.Settings.SplitterWidth = Me.SplitContainerControl1.SplitterPosition
            My.Settings.ShowMagnifier = Me.barchkUseMagnifierGlass.Checked
            My.Settings.SelectionVisible = Me.barchkUseSelection.Checked
        Catch ex As Exception

        Finally
            My.Settings.Save()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the pages of the command-line file into the viewer. A missing or unreadable file only
    ''' produces a message, and the form stays open with no pages.
    ''' </summary>
    Private Sub OpenDoc()
        Try
            'PUT COMMAND LINE FILE HERE!!!
            ImageViewer1.Images.Add(FilePath)
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    ''' <summary>
    ''' Restores the window from My.Settings. A stored width below 300 becomes 800, and a height
    ''' below 100 becomes 550. Example: a saved 250 x 400 opens as 800 x 400, which the designer's
    ''' 800 x 600 MinimumSize then raises further.
    ''' </summary>
    Private Sub HandleStartupSettings()

        Dim iheight As Integer
        Dim iwidth As Integer

        Try
            'do this when the app is upgraded in visual studio deployment
            If My.Settings.IsUpgradeSettingsRequired = True Then
                My.Settings.Upgrade()
                My.Settings.IsUpgradeSettingsRequired = False
            End If

            'other settings
            If My.Settings.StartUpMax = True Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
                iwidth = My.Settings.StartUpWidth
                iheight = My.Settings.StartupHeight
                If iwidth < 300 Then
                    iwidth = 800
                End If
                If iheight < 100 Then
                    iheight = 550
                End If
                Me.Size = New Size(iwidth, iheight)
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirror of HandleStartupSettings. When the window is maximized only the flag is written, so
    ''' the stored normal size keeps its earlier values. Sizes are clamped the same way: width below
    ''' 300 becomes 800, height below 100 becomes 550.
    ''' </summary>
    Private Sub HandleCloseSettings()
        Try
            If WindowState = FormWindowState.Maximized Then
                My.Settings.StartUpMax = True
            Else
                My.Settings.StartUpMax = False
                Dim iwidth As Integer = Width
                Dim iheight As Integer = Height
                If iwidth < 300 Then
                    iwidth = 800
                End If
                If iheight < 100 Then
                    iheight = 550
                End If

                My.Settings.StartUpWidth = iwidth
                My.Settings.StartupHeight = iheight
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Startup order matters. The window size is set before Show. ForceInitialize creates the bar
    ''' items before LoadAndSetSettings sets their Checked state. GetCommandLineInfo runs before
    ''' LoadAndSetSettings, because the auto-scan test there reads IsNewScan.
    ''' </summary>
    Private Sub Form1_Load( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles Me.Load

        HandleStartupSettings()
        Me.BarManager1.ForceInitialize()
        ' Showing and repainting first puts the window on screen before the TWAIN device starts
        ' and any source dialog opens.
        Me.Show()
        Me.Refresh()


        TopMost = False
        GetCommandLineInfo()

        LoadAndSetSettings()

        imageNum = -1
        flagDeviceIsWorking = False
        flagStopImageProcessing = False
        flagImageInProcessing = False

        Try
            VSTwain1.Parent = Me
            ' The device must be started before SelectSource, SourcesCount or GetSourceProductName
            ' are used below.
            VSTwain1.StartDevice()

            TwainSourceString = My.Settings.TwainSourceString()


            If IsNewScan Then
                ' For a new scan the picker is shown when no source was saved or when the user
                ' asked to pick a source on every start. Otherwise the saved name is looked up.
                If String.IsNullOrEmpty(TwainSourceString.Trim) Then
                    VSTwain1.SelectSource()
                Else
                    If My.Settings.ShowPickScannerOnStart Then
                        VSTwain1.SelectSource()
                    Else
                        For i As Integer = 0 To VSTwain1.SourcesCount - 1
                            ' Product names are compared trimmed and lower-cased. The last match
                            ' wins, and when nothing matches SourceIndex is left unchanged.
                            If VSTwain1.GetSourceProductName(i).Trim.ToLower = My.Settings.TwainSourceString.Trim.ToLower Then
                                VSTwain1.SourceIndex = i
                            End If
                        Next
                    End If
                End If

            End If

            If IsOpen Then
                OpenDoc()
            End If
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Sleeps one second on a worker thread, so the UI thread is never blocked.
    ''' </summary>
    Private Sub BGWorkerStartScanWorkAround_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGWorkerStartScanWorkAround.DoWork
        System.Threading.Thread.Sleep(1000)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the pause. The completion is handled through the message loop,
    ''' so Form1_Load, including its source selection, has always finished before the scan starts.
    ''' </summary>
    Private Sub BGWorkerStartScanWorkAround_RunWorkerCompleted( _
         sender As Object, _
         e As System.ComponentModel.RunWorkerCompletedEventArgs) _
         Handles BGWorkerStartScanWorkAround.RunWorkerCompleted

        Try
            Me.StartScanning()
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the saved options into the menu check items and applies magnifier and selection
    ''' straight to the viewer. The check items' CheckedChanged handlers do not run for these
    ''' assignments in this order.
    ''' </summary>
    Private Sub LoadAndSetSettings()
        Try
            Me.barbtnShowScannerUIOnLoad.Checked = My.Settings.ShowPickScannerOnStart
            Me.barChkShowIndicators.Checked = My.Settings.ShowIndicators
            Me.barchkShowScannerInterface.Checked = My.Settings.UserScanerUIOnScan
            Me.barchkIsModalScannerInterface.Checked = My.Settings.IsScannerUIModal
            Me.barchkDisableAfterAcquire.Checked = My.Settings.DisableScannerUIAfterAcquire
            Me.barchkAutoScanOnStartup.Checked = My.Settings.AutoScanOnStartup
            Me.SplitContainerControl1.SplitterPosition = My.Settings.SplitterWidth
            Me.barchkUseMagnifierGlass.Checked = My.Settings.ShowMagnifier
            ImageViewer1.AutoMagnify = My.Settings.ShowMagnifier
            Me.barchkUseSelection.Checked = My.Settings.SelectionVisible
            ImageViewer1.SelectionVisible = My.Settings.SelectionVisible

            ' Maps a saved menu caption to a viewer size mode. This table and the one in
            ' barbtnView_ItemClick must match the designer captions exactly. An unknown or empty
            ' string leaves the viewer's current mode.
            Select Case My.Settings.LastUsedImageSizeMode
                Case "Normal" : ImageViewer1.SizeMode = ImageSizeMode.Zoom
                Case "Best Fit" : ImageViewer1.SizeMode = ImageSizeMode.FitBestSize
                Case "Fit To Width" : ImageViewer1.SizeMode = ImageSizeMode.FitToWidth
                Case "Fit To Height" : ImageViewer1.SizeMode = ImageSizeMode.FitToHeight
                Case "Scale" : ImageViewer1.SizeMode = ImageSizeMode.Scale
                Case "Pixel To Pixel" : ImageViewer1.SizeMode = ImageSizeMode.RealSize
                Case Else
            End Select


            ' Auto-scan starts only when it is enabled, the launch was /scan and a source name was
            ' saved. The scan itself is delayed by BGWorkerStartScanWorkAround.
            If My.Settings.AutoScanOnStartup And Me.IsNewScan And Not String.IsNullOrEmpty(My.Settings.TwainSourceString.Trim) Then
                Me.BGWorkerStartScanWorkAround.RunWorkerAsync()
            End If

        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' -1 means new pages are appended. Any other value is the index where the next acquired page
    ''' goes. It is advanced after each page, so a batch keeps its order: starting at 2, three pages
    ''' land at 2, 3 and 4.
    ''' </summary>
    Private InsertScanAt As Integer
    Private MyImgCollection As New Vintasoft.Imaging.ImageCollection

    ''' <summary>
    ''' Set by every scan, edit, conversion and deletion. NewExit writes the file only when this is
    ''' True.
    ''' </summary>
    Private AreImagesDirty As Boolean

    ''' <summary>
    ''' Takes the newest acquired image (index NumImages - 1), wraps a copy in a new Bitmap, and
    ''' appends or inserts it according to InsertScanAt.
    ''' </summary>
    Private Sub VSTwain1_ImageAcquired(ByVal sender As Object, ByVal e As System.EventArgs) Handles VSTwain1.ImageAcquired
        Try
            If InsertScanAt = -1 Then
                ImageViewer1.Images.Add(New Bitmap(VSTwain1.GetImage(VSTwain1.NumImages - 1)))
            Else
                ImageViewer1.Images.Insert(InsertScanAt, New Bitmap(VSTwain1.GetImage(VSTwain1.NumImages - 1)))
                InsertScanAt += 1
            End If
            AreImagesDirty = True
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private WithEvents imgCol As Vintasoft.Imaging.ImageCollection


    ''' <summary>
    ''' A non-zero ErrorCode after a scan is reported with the device's own error text.
    ''' </summary>
    Private Sub VSTwain1_ScanCompleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles VSTwain1.ScanCompleted
        If VSTwain1.ErrorCode <> 0 Then
            MsgBox(VSTwain1.ErrorString)
        End If
    End Sub

    ''' <summary>
    ''' Indicators only matter when the scanner's own interface is hidden, so their check item is
    ''' disabled while the interface is shown.
    ''' </summary>
    Private Sub ChkShowUI_CheckedChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs)

        VSTwain1.ShowUI = barchkShowScannerInterface.Checked
        barChkShowIndicators.Enabled = Not barchkShowScannerInterface.Checked
    End Sub

    Private Sub ChkShowIndicators_CheckedChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs)

        VSTwain1.ShowIndicators = barChkShowIndicators.Checked
    End Sub

    ''' <summary>
    ''' Scan and Append Scan both add new pages to the end.
    ''' </summary>
    Private Sub barbtnAquire_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnAquire.ItemClick
        InsertScanAt = -1
        Me.StartScanning()
    End Sub

    ''' <summary>
    ''' The device settings are read from the menu check items at each scan, so a change takes
    ''' effect on the next scan. One Acquire takes at most 10 images. Only TwainException is caught
    ''' here; other errors reach the caller.
    ''' </summary>
    Private Sub StartScanning()
        Try
            VSTwain1.Parent = Me
            VSTwain1.StartDevice()
            VSTwain1.ShowUI = barchkShowScannerInterface.Checked
            VSTwain1.ModalUI = barchkIsModalScannerInterface.Checked
            VSTwain1.MaxImages = 10
            VSTwain1.Acquire()
        Catch ex As TwainException
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by all six view items. The caption is stored before it is applied, so
    ''' LoadAndSetSettings restores the same mode on the next start. Renaming a caption in the
    ''' designer silently breaks both mappings.
    ''' </summary>
    Private Sub barbtnView_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnViewNormal.ItemClick, barbtnViewFitToWidth.ItemClick, barbtnViewFitToHeight.ItemClick, barbtnViewScale.ItemClick, barbtnViewPixelToPixel.ItemClick, barbtnViewBestFit.ItemClick
        Try

            My.Settings.LastUsedImageSizeMode = e.Item.Caption
            Select Case e.Item.Caption
                Case "Normal" : ImageViewer1.SizeMode = ImageSizeMode.Zoom
                Case "Best Fit" : ImageViewer1.SizeMode = ImageSizeMode.FitBestSize
                Case "Fit To Width" : ImageViewer1.SizeMode = ImageSizeMode.FitToWidth
                Case "Fit To Height" : ImageViewer1.SizeMode = ImageSizeMode.FitToHeight
                Case "Scale" : ImageViewer1.SizeMode = ImageSizeMode.Scale
                Case "Pixel To Pixel" : ImageViewer1.SizeMode = ImageSizeMode.RealSize
                Case Else
            End Select
        Catch ex As Exception

        End Try

    End Sub

    Private Sub barbtnShowScannerUIOnLoad_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnShowScannerUIOnLoad.CheckedChanged

    End Sub

    ''' <summary>
    ''' Opens the source picker for the "Select Default Twain Source" item. The choice is written to
    ''' settings when the form closes.
    ''' </summary>
    Private Sub barbtnSelectScanner_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnSelectScanner.ItemClick
        Try
            VSTwain1.StartDevice()
            VSTwain1.SelectSource()
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub barbtnExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        SaveAndExit()
    End Sub

    Private Sub barbtnAppendScan_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnAppendScan.ItemClick
        InsertScanAt = -1
        Me.StartScanning()
    End Sub

    ''' <summary>
    ''' New pages go before the focused page. If no thumbnail is focused, FocusedIndex is -1, which
    ''' InsertScanAt treats as append.
    ''' </summary>
    Private Sub barbtnInsertScan_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnInsertScan.ItemClick
        InsertScanAt = ThumbnailViewer1.FocusedIndex
        StartScanning()
    End Sub

    Private Sub barbtnPreviousPage_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnPreviousPage.ItemClick
        Try
            ' The bounds checks here and in the next-page handler keep the focus between 0 and
            ' Count - 1, so the buttons do nothing at either end.
            If ThumbnailViewer1.FocusedIndex > 0 Then
                ThumbnailViewer1.FocusedIndex -= 1
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub barbtnNextPage_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnNextPage.ItemClick
        Try
            If ThumbnailViewer1.FocusedIndex < ThumbnailViewer1.Images.Count - 1 Then
                ThumbnailViewer1.FocusedIndex += 1
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub barbtnRotateRight_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnRotateRight.ItemClick
        Try
            ' CheckImage stops each edit when there are no pages or no page is focused.
            If CheckImage() = False Then
                Exit Sub
            End If
            Me.ImageViewer1.FocusedImage.Rotate(90.0F)
            AreImagesDirty = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub barbtnRotateLeft_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnRotateLeft.ItemClick
        Try
            If CheckImage() = False Then
                Exit Sub
            End If
            ' 270 degrees clockwise gives the left turn.
            Me.ImageViewer1.FocusedImage.Rotate(270.0F)
            AreImagesDirty = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub barbtnFlipVertical_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnFlipVertical.ItemClick
        Try
            If CheckImage() = False Then
                Exit Sub
            End If
            Me.ImageViewer1.FocusedImage.Flip(Vintasoft.Imaging.ImageProcessing.FlipType.Vertical)
            AreImagesDirty = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub barchkUseSelection_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barchkUseSelection.CheckedChanged
        Try
            Me.ImageViewer1.SelectionVisible = Me.barchkUseSelection.Checked
        Catch ex As Exception

        End Try
    End Sub

    Private Sub barchkUseMagnifierGlass_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barchkUseMagnifierGlass.CheckedChanged
        Try
            Me.ImageViewer1.AutoMagnify = Me.barchkUseMagnifierGlass.Checked
        Catch ex As Exception

        End Try
    End Sub

    Private Sub barbtnCropImage_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnCropImage.ItemClick
        Try
            If CheckImage() = False Then
                Exit Sub
            End If
            ' Selections narrower or lower than 10 pixels are ignored, so a stray click does not
            ' crop the page to a sliver.
            If ImageViewer1.SelectionRect.Width < 10 Or ImageViewer1.SelectionRect.Height < 10 Then
                Exit Sub
            End If
            ImageViewer1.FocusedImage.Crop(ImageViewer1.SelectionRect)
            AreImagesDirty = True
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' Runs even after the Exit Sub above, so the selection is always cleared after a crop
            ' attempt.
            ImageViewer1.SelectionRect = New Rectangle(0, 0, 0, 0)
        End Try
    End Sub

    ''' <summary>
    ''' True only when at least one page exists and the viewer has a focused page.
    ''' </summary>
    Private Function CheckImage() As Boolean
        If ImageViewer1.Images.Count = 0 Or ImageViewer1.FocusedIndex = -1 Then
            Return False
        End If
        Return True
    End Function

    Private Sub BarButtonItem2_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        ' The "Save And Exit" menu item takes the same path as Escape and the close box.
        NewExit()
    End Sub

    ''' <summary>
    ''' Does nothing to the file when no page changed and simply ends the application. Otherwise all
    ''' pages are saved to a new temp file with FilePath's extension, so the encoder is the one for
    ''' FilePath, and once Save returns the temp file replaces FilePath. On any error the message is
    ''' shown and the application still ends.
    ''' </summary>
    Private Sub NewExit()
        Try
            ' Mono's Application.Exit raises Closing too; the close it starts must go through.
            ExitPending = True
            If AreImagesDirty = False Then
                Application.Exit()
                Exit Sub
            End If

            SaveImageAlreadyWorking = True

            ' The progress handler is attached before Save, so Images_ImageSaved shows the progress.
            AddHandler ImageViewer1.Images.ImageSaved, AddressOf Images_ImageSaved
            TempFilePath = Path.Combine(Path.GetTempPath, Path.GetRandomFileName & Path.GetExtension(FilePath))
            ImageViewer1.Images.Save(TempFilePath)

            ImageViewer1.Images.Clear()
            ImageViewer1.Dispose()
            My.Computer.FileSystem.CopyFile(TempFilePath, FilePath, True)
            My.Computer.FileSystem.DeleteFile(TempFilePath)
            Application.Exit()


        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Application.Exit()
        End Try

    End Sub

    ''' <summary>
    ''' The temp file NewExit saves the pages to before it replaces FilePath.
    ''' </summary>
    Private TempFilePath As String
    ''' <summary>
    ''' Converts every page after confirmation and shows progress such as "Converting page 3 of 10".
    ''' DoEvents lets the status bar repaint between pages. The Finally clears the status text on
    ''' every outcome, including when the user answers No.
    ''' </summary>
    Private Sub batrbtnConvertToRGB_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles batrbtnConvertToRGB.ItemClick
        Try
            If DevExpress.XtraEditors.XtraMessageBox.Show("Are you sure you want to convert all pages to RGB?", GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then


                For i As Integer = 0 To ImageViewer1.Images.Count - 1
                    Me.ImageViewer1.Images(i).ConvertToRGB()
                    Me.lblStatus.Caption = "Converting page " & i + 1 & " of " & Me.ImageViewer1.Images.Count.ToString
                    Application.DoEvents()
                Next
                AreImagesDirty = True
            End If
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Finally
            Me.lblStatus.Caption = String.Empty
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the RGB conversion, producing grayscale pages.
    ''' </summary>
    Private Sub batrbtnConvertToGray_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles batrbtnConvertToGray.ItemClick
        Try
            If DevExpress.XtraEditors.XtraMessageBox.Show("Are you sure you want to convert all pages to grayscale?", GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                For i As Integer = 0 To ImageViewer1.Images.Count - 1
                    Me.ImageViewer1.Images(i).ConvertToGray()
                    Me.lblStatus.Caption = "Converting page " & i + 1 & " of " & Me.ImageViewer1.Images.Count.ToString
                    Application.DoEvents()
                Next
                AreImagesDirty = True
            End If
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Finally
            Me.lblStatus.Caption = String.Empty
        End Try
    End Sub

    ''' <summary>
    ''' Same flow, producing bitonal (black and white) pages.
    ''' </summary>
    Private Sub batrbtnConvertToBlackAndWhite_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles batrbtnConvertToBlackAndWhite.ItemClick
        Try
            If DevExpress.XtraEditors.XtraMessageBox.Show("Are you sure you want to convert all pages to black and white?", GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                For i As Integer = 0 To ImageViewer1.Images.Count - 1
                    Me.ImageViewer1.Images(i).ConvertToBitonal()
                    Me.lblStatus.Caption = "Converting page " & i + 1 & " of " & Me.ImageViewer1.Images.Count.ToString
                    Application.DoEvents()
                Next
                AreImagesDirty = True
            End If
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Finally
            Me.lblStatus.Caption = String.Empty
        End Try
    End Sub

#Region "Thumbnail control handling"


    ''' <summary>
    ''' Both the strip menu and the thumbnail menu delete through DeleteSelectedPage.
    ''' </summary>
    Private Sub DeletePageToolStripMenuItem_Click(sender As System.Object, e As EventArgs) Handles DeletePageToolStripMenuItem.Click
        DeleteSelectedPage()
    End Sub

    Private Sub MenuItem1_Click(sender As System.Object, e As EventArgs) Handles MenuItem1.Click
        DeleteSelectedPage()
    End Sub


    ''' <summary>
    ''' Removes every selected thumbnail. The thumbnails are tied to ImageViewer1 through the
    ''' designer's ThumbnailViewer link. The selection is walked from its last entry down, so when
    ''' indices are ascending, removing the higher page first keeps the lower indices pointing at
    ''' the same pages.
    ''' </summary>
    Private Sub DeleteSelectedPage()
        Try
            If ThumbnailViewer1.SelectedIndices.Count = 0 Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Please select at least one image to delete.", GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If


            For i As Integer = ThumbnailViewer1.SelectedIndices.Count - 1 To 0 Step -1

                ' The file must keep at least one page. Example: with three pages all selected,
                ' two are removed, then this throws and the message is shown. Pages removed before
                ' the throw stay removed and count as a change, so exit saves them.
                If ThumbnailViewer1.Images.Count = 1 Then
                    Throw New Exception("At least one page must remain in the image tif.")
                End If

                ThumbnailViewer1.Images.RemoveAt(ThumbnailViewer1.SelectedIndices.Item(i))
                AreImagesDirty = True
            Next
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub ThumbnailViewer1_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles ThumbnailViewer1.MouseDown

    End Sub

#End Region

    ''' <summary>
    ''' Shows the assembly version from My.Application.Info.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        DevExpress.XtraEditors.XtraMessageBox.Show(
            String.Format("Version: {0}", My.Application.Info.Version.ToString()),
            GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK)

    End Sub
End Class
