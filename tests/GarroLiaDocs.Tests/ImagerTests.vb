' Drives the Imager's Form1 in this process through its own menu and toolbar items. It then checks
' the pages it keeps and saves by reading each saved TIFF page's width. ScannerFolder must run
' before a scan: it writes PNG pages and points GARROLIA_SCANNER_FOLDER at them. StartImager sets
' the command line through reflection before Form1 is built, and Click finds items by caption, so
' a renamed caption breaks the test. The last test files a scan through the client's frmScan,
' which starts the Imager in its own process. A background task closes that window through X11
' calls.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports GarroLia.Docs.Imager
Imports GarroLia.Docs.Framework.UI

''' <summary>The Imager's Form1 (scan, open, edit, save) and scanning into a folder through frmScan.</summary>
<Collection("Server")>
Public Class ImagerTests

    Public Sub New()
        ServerFixture.Ensure()
    End Sub

    ''' <summary>A scanner folder holding one page per width, named in scan order.</summary>
    Private Shared Function ScannerFolder(ParamArray widths As Integer()) As String
        ' A GUID in the name gives each call its own folder; the environment variable is
        ' process-wide, so the last folder set is the one every later scan reads.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "Scanner" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        For i As Integer = 0 To widths.Length - 1
            ' Pages are 60 pixels high, and their widths tell them apart in a saved file:
            ' ScannerFolder(100, 200) gives p0 at 100 wide and p1 at 200. The red channel is 40 *
            ' i, and Color.FromArgb rejects values above 255, so at most seven pages can be made.
            Using b As New Bitmap(widths(i), 60)
                Using g As Graphics = Graphics.FromImage(b)
                    g.Clear(Color.FromArgb(40 * i, 120, 200))
                End Using
                b.Save(Path.Combine(folder, "p" & i & ".png"), ImageFormat.Png)
            End Using
        Next
        Environment.SetEnvironmentVariable("GARROLIA_SCANNER_FOLDER", folder)
        Return folder
    End Function

    ''' <summary>Form1 started with the command line "/scan file" or "/open file", with auto-scan on start turned off.</summary>
    Private Shared Function StartImager(ByVal command As String, ByVal file As String) As Form1
        ' InternalCommandLine is a non-public property of the VB application base holding the
        ' command-line arguments; setting it through reflection hands Form1 {command, file}
        ' without starting a new process.
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
            .SetValue(GarroLia.Docs.Imager.My.MyProject.Application, New ObjectModel.ReadOnlyCollection(Of String)({command, file}))
        ' With auto-scan off, showing Form1 does not scan by itself, so each test decides when
        ' Scan is clicked.
        GarroLia.Docs.Imager.My.MySettings.Default.AutoScanOnStartup = False
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    ''' <summary>Clicks the menu or toolbar entry with this caption, as a user does.</summary>
    Private Shared Sub Click(ByVal f As Form, ByVal caption As String)
        ' Collects items across the whole control tree (breadth-first) and into every drop-down
        ' (recursively), then clicks the first item whose text equals the caption; First throws if
        ' none has it, which fails the test.
        Dim items As New List(Of ToolStripItem)
        ' The lambda calls itself through the captured variable, which is already assigned by the
        ' time any call happens.
        Dim walk As Action(Of ToolStripItemCollection) = Sub(c)
                                                             For Each i As ToolStripItem In c
                                                                 items.Add(i)
                                                                 If TypeOf i Is ToolStripDropDownItem Then walk(CType(i, ToolStripDropDownItem).DropDownItems)
                                                             Next
                                                         End Sub
        Dim controls As New Queue(Of Control)(f.Controls.Cast(Of Control))
        While controls.Count > 0
            Dim c As Control = controls.Dequeue()
            If TypeOf c Is ToolStrip Then walk(CType(c, ToolStrip).Items)
            For Each child As Control In c.Controls : controls.Enqueue(child) : Next
        End While
        items.First(Function(i) i.Text = caption).PerformClick()
        ' Lets messages posted by the click handler run before the next step of the test.
        Application.DoEvents()
    End Sub

    Private Shared Function PageWidths(ByVal file As String) As Integer()
        ' Copying the bytes into memory keeps GDI+ from holding the file open, so the same file
        ' can be saved over later; each page frame is selected in turn to read its width.
        Using img As Image = Image.FromStream(New MemoryStream(IO.File.ReadAllBytes(file)))
            Dim widths As New List(Of Integer)
            For i As Integer = 0 To img.GetFrameCount(FrameDimension.Page) - 1
                img.SelectActiveFrame(FrameDimension.Page, i)
                widths.Add(img.Width)
            Next
            Return widths.ToArray()
        End Using
    End Function

    ''' <summary>Save And Exit ends the application; the quit it posts is taken off the queue so later windows run.</summary>
    Private Shared Sub SaveAndExit(ByVal f As Form1)
        ' DoEvents removes the quit that Save And Exit posts, so later forms in the same process
        ' still run.
        Click(f, "Save And Exit")
        Application.DoEvents()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub ScanAppendsInsertsBeforeFocusedPageAndSavesEveryPage()
        ScannerFolder(100, 200)
        Dim target As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".tif")
        Dim f As Form1 = StartImager("/scan", target)
        Click(f, "Scan")
        ' Page index 1 is focused, so Insert Scan puts its pages before the second page.
        f.ThumbnailViewer1.FocusedIndex = 1
        Click(f, "Insert Scan")
        Click(f, "Append Scan")
        Assert.Equal(6, f.ImageViewer1.Images.Count)
        SaveAndExit(f)
        ' Scan gives [100, 200]; Insert Scan before index 1 gives [100, 100, 200, 200]; Append
        ' Scan adds [100, 200] at the end, for six pages.
        Assert.Equal({100, 100, 200, 200, 100, 200}, PageWidths(target))
    End Sub

    <Fact>
    Public Sub OpenedFileIsShownAndEditsAreSavedBack()
        ' The 120×50 image has its top 25 rows red and its bottom rows blue, so each edit moves a
        ' colour to a place that can be checked.
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".tif")
        ' Red above, blue below.
        Using b As New Bitmap(120, 50)
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(Color.Red)
                g.FillRectangle(Brushes.Blue, 0, 25, 120, 25)
            End Using
            b.Save(file, ImageFormat.Tiff)
        End Using
        Dim f As Form1 = StartImager("/open", file)
        Assert.Equal(1, f.ImageViewer1.Images.Count)
        ' Lets pending messages from opening and showing the file run before the edits start.
        Application.DoEvents()
        Click(f, "Flip Vertical")
        Click(f, "Rotate Right")
        SaveAndExit(f)
        ' The right turn makes the 120×50 page 50 wide and 120 high; after the flip put blue on
        ' top, red fills x 0–24 and blue fills x 25–49, hence the probes at x 5 and x 45.
        Assert.Equal({50}, PageWidths(file))
        ' Flipped, blue is on top, and a right turn takes the top to the right.
        Using img As New Bitmap(file)
            Assert.Equal({Color.Red.ToArgb, Color.Blue.ToArgb}, {img.GetPixel(5, 60).ToArgb, img.GetPixel(45, 60).ToArgb})
        End Using
    End Sub

    <Fact>
    Public Sub PagesAreBrowsedEditedConvertedAndDeletedAndTheViewModeIsKept()
        ScannerFolder(100, 200, 300)
        ' Fit To Height saves the view mode into settings, so the previous value is kept here and
        ' put back in Finally.
        Dim mode As String = GarroLia.Docs.Imager.My.MySettings.Default.LastUsedImageSizeMode
        Dim f As Form1 = StartImager("/scan", Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".tif"))
        Dim again As Form1 = Nothing
        Try
            Click(f, "Select Default Twain Source")
            Click(f, "Scan")
            Click(f, "Next Page")
            Click(f, "Next Page")
            ' With three pages, the third Next Page stays on the last page (index 2), so Previous
            ' Page lands on index 1.
            Click(f, "Next Page")
            Click(f, "Previous Page")
            Assert.Equal(1, f.ImageViewer1.FocusedIndex)
            Click(f, "Rotate Left")
            Click(f, "Flip Vertical")
            f.ImageViewer1.SelectionRect = New RectangleF(40, 10, 50, 100)
            ' Rotated left, page 1 is 60×200; the selection from x 40 to x 90 is cut off at the
            ' page edge, leaving 20 pixels, which is the 20 in the saved widths below.
            Click(f, "Crop Image Selection")
            Assert.Equal(New RectangleF(0, 0, 0, 0), f.ImageViewer1.SelectionRect)
            Click(f, "Use Magnifier Glass")
            Assert.True(f.ImageViewer1.AutoMagnify)
            ' The second click turns the magnifier off again.
            Click(f, "Use Magnifier Glass")

            ' Each convert command first shows a message box; RunWithDialogs gives the grayscale
            ' one the answer No and the black-and-white one Yes, and returns the texts shown.
            Dim asked As List(Of String) = UiHelper.RunWithDialogs(Sub() Click(f, "Convert To Grayscale"), DialogResult.No)
            Assert.Contains("grayscale", asked.Single())
            UiHelper.RunWithDialogs(Sub() Click(f, "Convert To Black And White"), DialogResult.Yes)
            Dim saved As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".tif")
            ' Saving the pages to a separate file leaves Form1's own target untouched, so their
            ' widths and colours can be checked now.
            f.ImageViewer1.Images.Save(saved)
            Assert.Equal({100, 20, 300}, PageWidths(saved))
            Using img As New Bitmap(saved)
                ' A Bitmap built from a TIFF reads its first page, so this checks that page's
                ' top-left pixel after the conversion.
                Assert.Equal(Color.Black.ToArgb, img.GetPixel(5, 5).ToArgb)
            End Using

            f.ThumbnailViewer1.SelectedIndices.Clear()
            f.ThumbnailViewer1.SelectedIndices.AddRange({0, 1, 2})
            ' Selecting all three pages and deleting leaves one page, and the single message shown
            ' says at least one page must remain.
            Dim said As List(Of String) = UiHelper.RunWithDialogs(Sub() f.DeletePageToolStripMenuItem.PerformClick())
            Assert.Contains("At least one page", said.Single())
            Assert.Equal(1, f.ImageViewer1.Images.Count)

            Assert.Contains("Version", UiHelper.RunWithDialogs(Sub() Click(f, "About")).Single())
            Click(f, "Fit To Height")
            ' A new Form1 opened later starts in FitToHeight, which shows the last view mode is
            ' kept across starts.
            again = StartImager("/open", saved)
            Assert.Equal(Vintasoft.Imaging.ImageSizeMode.FitToHeight, again.ImageViewer1.SizeMode)
        Finally
            GarroLia.Docs.Imager.My.MySettings.Default.LastUsedImageSizeMode = mode
            f.Dispose()
            If again IsNot Nothing Then again.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ScannedDocumentIsFiledInTheChosenFolder()
        ScannerFolder(100, 200)
        InstallImagerBesideBusiness()
        Dim home As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
        ' A fresh XDG_DATA_HOME gives the Imager that the client launches empty per-user data,
        ' which is why its first start finds no saved scanner; the old value is restored in
        ' Finally.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Path.GetTempPath(), "ImagerHome" & Guid.NewGuid.ToString("N")))
        Try
            Dim cab As Integer = TestData.NewCabinet("Scans")
            Dim folder As Integer = FolderTests.NewFolder(cab, "Smith")
            ' The first start has no saved scanner, so nothing is scanned and nothing is filed.
            Assert.Contains("0K", ScanThroughClient(cab, folder, "Empty").Single())
            ' From then on the saved scanner scans on start.
            Assert.Empty(ScanThroughClient(cab, folder, "Contract"))
            Dim dt As New DataTable
            Call New busDocuments().GetDocumentRecords(cab, folder, 0, dt)
            Dim row As DataRow = dt.Select("Name = 'Contract'").Single()
            ' Stored files are named from both ids, so cabinet 4 and document 7 would give
            ' "C4D7.tif" inside the folder's directory.
            Dim stored As String = Path.Combine(FolderTests.FolderOnDisk(cab, folder), "C" & cab & "D" & CInt(row("DocumentID")) & ".tif")
            Assert.Equal({100, 200}, PageWidths(stored))
            ' The first run, with no saved scanner, filed no "Empty" document.
            Assert.Empty(dt.Select("Name = 'Empty'"))
            ' Scan with Contract focused in the documents panel, "Attach To: Contract" unticked: filed at the top.
            Assert.Empty(ScanThroughClient(cab, folder, "Loose", CInt(row("DocumentID"))))
            dt.Clear()
            Call New busDocuments().GetDocumentRecords(cab, folder, 0, dt)
            Assert.Single(dt.Select("Name = 'Loose'"))
        Finally
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", home)
        End Try
    End Sub

    ''' <summary>The client starts the Imager from the folder the Business library runs from, which the test runner shadow-copies.</summary>
    Private Shared Sub InstallImagerBesideBusiness()
        ' Copies each DLL and every file whose name starts with the Imager's exe name; files
        ' already in the target are left alone, so repeat runs copy nothing.
        Dim target As String = Path.GetDirectoryName(GetType(busDocuments).Assembly.Location)
        For Each file As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            Dim copy As String = Path.Combine(target, Path.GetFileName(file))
            If (file.EndsWith(".dll") OrElse Path.GetFileName(file).StartsWith("GarroLia.Docs.Imager.exe")) AndAlso Not IO.File.Exists(copy) Then IO.File.Copy(file, copy)
        Next
    End Sub

    ''' <summary>Names a document in frmScan, unticks "Attach To" and clicks Scan; the Imager it starts is closed by its window's close box.</summary>
    Private Shared Function ScanThroughClient(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal Name As String, Optional ByVal FocusedID As Integer = 0) As List(Of String)
        Dim frm As New frmScan(CabinetID, FolderID, FocusedID)
        ' The closer starts before the dialog is shown, so it is already polling when the Imager's
        ' window appears.
        Dim closer As Threading.Tasks.Task = Threading.Tasks.Task.Run(AddressOf CloseImagerWindow)
        Return UiHelper.RunWithDialogs(Sub()
                                           ' ShowDialog blocks, so the name, checkbox and Scan
                                           ' click are done from the Shown event once the dialog
                                           ' is up.
                                           AddHandler frm.Shown, Sub()
                                                                     frm.txtDocumentName.Text = Name
                                                                     frm.chkAttachTo.Checked = False
                                                                     frm.btnScan.PerformClick()
                                                                 End Sub
                                           frm.ShowDialog()
                                           ' After the dialog returns, this waits for both the
                                           ' background worker and the window closer; DoEvents
                                           ' keeps the UI thread handling messages, and the 50 ms
                                           ' sleep stops it spinning at full speed.
                                           Do While frm.BackgroundWorker1.IsBusy OrElse Not closer.IsCompleted
                                               Application.DoEvents()
                                               Threading.Thread.Sleep(50)
                                           Loop
                                           Application.DoEvents()
                                       End Sub)
    End Function

    ''' <summary>
    ''' X11 handles are pointer-sized, so Display* and window ids are passed as IntPtr; the Long()
    ''' for XSendEvent is passed as a pointer to its first element, acting as the event buffer.
    ''' </summary>
    <DllImport("libX11.so.6")> Private Shared Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XDefaultRootWindow(ByVal d As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XQueryTree(ByVal d As IntPtr, ByVal w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef count As Integer) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XFetchName(ByVal d As IntPtr, ByVal w As IntPtr, ByRef name As IntPtr) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XInternAtom(ByVal d As IntPtr, ByVal name As String, ByVal onlyIfExists As Boolean) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XSendEvent(ByVal d As IntPtr, ByVal w As IntPtr, ByVal propagate As Boolean, ByVal mask As IntPtr, ByVal ev As Long()) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Shared Function XCloseDisplay(ByVal d As IntPtr) As Integer
    End Function

    ''' <summary>Waits for the Imager's window, gives it time to scan, then asks it to close (WM_DELETE_WINDOW).</summary>
    Private Shared Sub CloseImagerWindow()
        ' Runs on a thread-pool thread with its own display connection. It checks the root's
        ' direct children up to 300 times, 100 ms apart, for a window titled "GarroLia-Imager",
        ' then waits 6 seconds for the scan before asking it to close.
        Dim d As IntPtr = XOpenDisplay(IntPtr.Zero)
        Try
            For attempt As Integer = 1 To 300
                Dim root, parent, children As IntPtr, count As Integer
                XQueryTree(d, XDefaultRootWindow(d), root, parent, children, count)
                For i As Integer = 0 To count - 1
                    ' The children list returned by XQueryTree is an array of window ids, read one
                    ' pointer-sized slot at a time.
                    Dim w As IntPtr = Marshal.ReadIntPtr(children, i * IntPtr.Size), name As IntPtr
                    If XFetchName(d, w, name) = 0 OrElse Marshal.PtrToStringAnsi(name) <> "GarroLia-Imager" Then Continue For
                    Threading.Thread.Sleep(6000)
                    Dim ev(23) As Long
                    ' 24 longs is the size of an XEvent on a 64-bit system; the slots follow the
                    ' client-message layout: type, serial, send_event, display, window,
                    ' message_type (WM_PROTOCOLS), format, then the first data word holding
                    ' WM_DELETE_WINDOW.
                    ev(0) = 33 : ev(2) = 1 : ev(3) = d.ToInt64 : ev(4) = w.ToInt64 : ev(5) = XInternAtom(d, "WM_PROTOCOLS", False).ToInt64
                    ev(6) = 32 : ev(7) = XInternAtom(d, "WM_DELETE_WINDOW", False).ToInt64
                    XSendEvent(d, w, False, IntPtr.Zero, ev)
                    XCloseDisplay(d)
                    ' Zeroing the handle after closing it keeps Finally from closing the display a
                    ' second time; Finally closes it only when no window was found.
                    d = IntPtr.Zero
                    Return
                Next
                Threading.Thread.Sleep(100)
            Next
        Finally
            If d <> IntPtr.Zero Then XCloseDisplay(d)
        End Try
    End Sub

End Class
