<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim magnifier1 As Vintasoft.Imaging.Magnifier = New Vintasoft.Imaging.Magnifier
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim ThumbnailAppearance1 As Vintasoft.Imaging.ThumbnailAppearance = New Vintasoft.Imaging.ThumbnailAppearance
        Dim ThumbnailAppearance2 As Vintasoft.Imaging.ThumbnailAppearance = New Vintasoft.Imaging.ThumbnailAppearance
        Dim ThumbnailAppearance3 As Vintasoft.Imaging.ThumbnailAppearance = New Vintasoft.Imaging.ThumbnailAppearance
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
        Dim ToolTipTitleItem4 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
        Dim ToolTipItem4 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem
        Me.ImageViewer1 = New Vintasoft.Imaging.ImageViewer
        Me.ThumbnailViewer1 = New Vintasoft.Imaging.ThumbnailViewer
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeletePageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem
        Me.barbtnSelectScanner = New DevExpress.XtraBars.BarButtonItem
        Me.barchkShowScannerInterface = New DevExpress.XtraBars.BarCheckItem
        Me.barchkDisableAfterAcquire = New DevExpress.XtraBars.BarCheckItem
        Me.BarSubItem4 = New DevExpress.XtraBars.BarSubItem
        Me.barbtnShowScannerUIOnLoad = New DevExpress.XtraBars.BarCheckItem
        Me.barchkIsModalScannerInterface = New DevExpress.XtraBars.BarCheckItem
        Me.barChkShowIndicators = New DevExpress.XtraBars.BarCheckItem
        Me.barchkAutoScanOnStartup = New DevExpress.XtraBars.BarCheckItem
        Me.BarSubItem5 = New DevExpress.XtraBars.BarSubItem
        Me.BarSubItem3 = New DevExpress.XtraBars.BarSubItem
        Me.barbtnViewNormal = New DevExpress.XtraBars.BarButtonItem
        Me.barbtnViewBestFit = New DevExpress.XtraBars.BarButtonItem
        Me.barbtnViewFitToWidth = New DevExpress.XtraBars.BarButtonItem
        Me.barbtnViewFitToHeight = New DevExpress.XtraBars.BarButtonItem
        Me.barbtnViewScale = New DevExpress.XtraBars.BarButtonItem
        Me.barbtnViewPixelToPixel = New DevExpress.XtraBars.BarButtonItem
        Me.barbtnRotateLeft = New DevExpress.XtraBars.BarButtonItem
        Me.barbtnRotateRight = New DevExpress.XtraBars.BarButtonItem
        Me.barbtnFlipVertical = New DevExpress.XtraBars.BarButtonItem
        Me.barchkUseSelection = New DevExpress.XtraBars.BarCheckItem
        Me.barchkUseMagnifierGlass = New DevExpress.XtraBars.BarCheckItem
        Me.barbtnCropImage = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem6 = New DevExpress.XtraBars.BarSubItem
        Me.batrbtnConvertToRGB = New DevExpress.XtraBars.BarButtonItem
        Me.batrbtnConvertToGray = New DevExpress.XtraBars.BarButtonItem
        Me.batrbtnConvertToBlackAndWhite = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem
        Me.Bar3 = New DevExpress.XtraBars.Bar
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem
        Me.lblStatus = New DevExpress.XtraBars.BarStaticItem
        Me.Bar1 = New DevExpress.XtraBars.Bar
        Me.barbtnAquire = New DevExpress.XtraBars.BarButtonItem
        Me.barbtnAppendScan = New DevExpress.XtraBars.BarButtonItem
        Me.barbtnInsertScan = New DevExpress.XtraBars.BarButtonItem
        Me.barbtnPreviousPage = New DevExpress.XtraBars.BarButtonItem
        Me.barbtnNextPage = New DevExpress.XtraBars.BarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.RepositoryItemTextEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl
        Me.BGWorkerStartScanWorkAround = New System.ComponentModel.BackgroundWorker
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageViewer1
        '
        Me.ImageViewer1.AutoScroll = True
        Me.ImageViewer1.BackColor = System.Drawing.SystemColors.Control
        Me.ImageViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImageViewer1.FocusedIndex = -1
        Me.ImageViewer1.ForeColor = System.Drawing.Color.Black
        Me.ImageViewer1.Location = New System.Drawing.Point(0, 0)
        magnifier1.BorderColor = System.Drawing.Color.Black
        magnifier1.Size = New System.Drawing.Size(100, 100)
        Me.ImageViewer1.Magnifier = magnifier1
        Me.ImageViewer1.Name = "ImageViewer1"
        Me.ImageViewer1.SelectionRect = CType(resources.GetObject("ImageViewer1.SelectionRect"), System.Drawing.RectangleF)
        Me.ImageViewer1.Size = New System.Drawing.Size(665, 493)
        Me.ImageViewer1.TabIndex = 3
        Me.ImageViewer1.Text = "ImageViewer1"
        Me.ImageViewer1.ThumbnailViewer = Me.ThumbnailViewer1
        '
        'ThumbnailViewer1
        '
        Me.ThumbnailViewer1.AllowDrop = True
        Me.ThumbnailViewer1.AutoToolTipPrefix = Nothing
        Me.ThumbnailViewer1.BackColor = System.Drawing.SystemColors.Control
        Me.ThumbnailViewer1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ThumbnailViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ThumbnailViewer1.FlowStyle = Vintasoft.Imaging.FlowStyle.VerticalOneColumn
        Me.ThumbnailViewer1.FocusedIndex = -1
        ThumbnailAppearance1.BackColor = System.Drawing.Color.Transparent
        ThumbnailAppearance1.BorderColor = System.Drawing.Color.Gray
        ThumbnailAppearance1.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        ThumbnailAppearance1.BorderWidth = 1
        Me.ThumbnailViewer1.FocusedThumbnailAppearance = ThumbnailAppearance1
        ThumbnailAppearance2.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(235, Byte), Integer))
        ThumbnailAppearance2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(186, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(235, Byte), Integer))
        ThumbnailAppearance2.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        ThumbnailAppearance2.BorderWidth = 2
        Me.ThumbnailViewer1.HoveredThumbnailAppearance = ThumbnailAppearance2
        Me.ThumbnailViewer1.Location = New System.Drawing.Point(0, 0)
        Me.ThumbnailViewer1.Name = "ThumbnailViewer1"
        ThumbnailAppearance3.BackColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(253, Byte), Integer))
        ThumbnailAppearance3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(253, Byte), Integer))
        ThumbnailAppearance3.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        ThumbnailAppearance3.BorderWidth = 1
        Me.ThumbnailViewer1.SelectedThumbnailAppearance = ThumbnailAppearance3
        Me.ThumbnailViewer1.SelectionRect = CType(resources.GetObject("ThumbnailViewer1.SelectionRect"), System.Drawing.RectangleF)
        Me.ThumbnailViewer1.Size = New System.Drawing.Size(130, 493)
        Me.ThumbnailViewer1.TabIndex = 4
        Me.ThumbnailViewer1.Text = "ThumbnailViewer1"
        Me.ThumbnailViewer1.ThumbnailContextMenu = Me.ContextMenu1
        Me.ThumbnailViewer1.ThumbnailMargin = New System.Windows.Forms.Padding(3)
        Me.ThumbnailViewer1.ThumbnailSize = New System.Drawing.Size(96, 128)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeletePageToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(133, 26)
        '
        'DeletePageToolStripMenuItem
        '
        Me.DeletePageToolStripMenuItem.Name = "DeletePageToolStripMenuItem"
        Me.DeletePageToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.DeletePageToolStripMenuItem.Text = "Delete Page"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Delete"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2, Me.Bar3, Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarSubItem1, Me.BarSubItem2, Me.barchkShowScannerInterface, Me.barbtnSelectScanner, Me.barbtnShowScannerUIOnLoad, Me.barbtnAquire, Me.BarSubItem3, Me.barbtnViewBestFit, Me.barbtnViewNormal, Me.barbtnViewFitToWidth, Me.barbtnViewFitToHeight, Me.barbtnViewScale, Me.barbtnViewPixelToPixel, Me.BarStaticItem1, Me.lblStatus, Me.barChkShowIndicators, Me.BarButtonItem3, Me.BarSubItem4, Me.barchkIsModalScannerInterface, Me.barchkDisableAfterAcquire, Me.barchkAutoScanOnStartup, Me.barbtnAppendScan, Me.barbtnInsertScan, Me.barbtnPreviousPage, Me.BarEditItem1, Me.barbtnNextPage, Me.BarSubItem5, Me.barbtnRotateRight, Me.barbtnRotateLeft, Me.barbtnFlipVertical, Me.barchkUseSelection, Me.barchkUseMagnifierGlass, Me.barbtnCropImage, Me.BarButtonItem1, Me.BarButtonItem2, Me.BarSubItem6, Me.batrbtnConvertToRGB, Me.batrbtnConvertToGray, Me.batrbtnConvertToBlackAndWhite})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 45
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.RepositoryItemTextEdit2, Me.RepositoryItemSpinEdit1})
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSubItem1, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarButtonItem2, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSubItem2, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSubItem5, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarButtonItem1, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableClose = True
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "File"
        Me.BarSubItem1.Glyph = Global.GarroLia.Docs.Imager.My.Resources.Resources.File_Properties_h
        Me.BarSubItem1.Id = 0
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem2)})
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Save And Exit"
        Me.BarButtonItem2.Glyph = Global.GarroLia.Docs.Imager.My.Resources.Resources.File_Save
        Me.BarButtonItem2.Id = 39
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarSubItem2
        '
        Me.BarSubItem2.Caption = "Scanner"
        Me.BarSubItem2.Glyph = Global.GarroLia.Docs.Imager.My.Resources.Resources.Print_Setup
        Me.BarSubItem2.Id = 2
        Me.BarSubItem2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnSelectScanner), New DevExpress.XtraBars.LinkPersistInfo(Me.barchkShowScannerInterface), New DevExpress.XtraBars.LinkPersistInfo(Me.barchkDisableAfterAcquire), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem4)})
        Me.BarSubItem2.Name = "BarSubItem2"
        '
        'barbtnSelectScanner
        '
        Me.barbtnSelectScanner.Caption = "Select Default Twain Source"
        Me.barbtnSelectScanner.Id = 4
        Me.barbtnSelectScanner.Name = "barbtnSelectScanner"
        '
        'barchkShowScannerInterface
        '
        Me.barchkShowScannerInterface.Caption = "Show Scanner Interface"
        Me.barchkShowScannerInterface.Checked = True
        Me.barchkShowScannerInterface.Id = 3
        Me.barchkShowScannerInterface.Name = "barchkShowScannerInterface"
        '
        'barchkDisableAfterAcquire
        '
        Me.barchkDisableAfterAcquire.Caption = "Close Scanner Interface After Acquire"
        Me.barchkDisableAfterAcquire.Id = 21
        Me.barchkDisableAfterAcquire.Name = "barchkDisableAfterAcquire"
        '
        'BarSubItem4
        '
        Me.BarSubItem4.Caption = "Other"
        Me.BarSubItem4.Id = 18
        Me.BarSubItem4.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnShowScannerUIOnLoad), New DevExpress.XtraBars.LinkPersistInfo(Me.barchkIsModalScannerInterface), New DevExpress.XtraBars.LinkPersistInfo(Me.barChkShowIndicators), New DevExpress.XtraBars.LinkPersistInfo(Me.barchkAutoScanOnStartup)})
        Me.BarSubItem4.Name = "BarSubItem4"
        '
        'barbtnShowScannerUIOnLoad
        '
        Me.barbtnShowScannerUIOnLoad.Caption = "Pick Twain Source On Load"
        Me.barbtnShowScannerUIOnLoad.Id = 5
        Me.barbtnShowScannerUIOnLoad.Name = "barbtnShowScannerUIOnLoad"
        '
        'barchkIsModalScannerInterface
        '
        Me.barchkIsModalScannerInterface.Caption = "Modal Scanner Interface"
        Me.barchkIsModalScannerInterface.Id = 19
        Me.barchkIsModalScannerInterface.Name = "barchkIsModalScannerInterface"
        '
        'barChkShowIndicators
        '
        Me.barChkShowIndicators.Caption = "Show Indicators"
        Me.barChkShowIndicators.Id = 16
        Me.barChkShowIndicators.Name = "barChkShowIndicators"
        ToolTipTitleItem4.Text = "Show Indicators"
        ToolTipItem4.LeftIndent = 6
        ToolTipItem4.Text = "Displays a progress bar if not using the scanner interface." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        SuperToolTip3.Items.Add(ToolTipTitleItem4)
        SuperToolTip3.Items.Add(ToolTipItem4)
        Me.barChkShowIndicators.SuperTip = SuperToolTip3
        '
        'barchkAutoScanOnStartup
        '
        Me.barchkAutoScanOnStartup.Caption = "Auto Scan On Startup"
        Me.barchkAutoScanOnStartup.Checked = True
        Me.barchkAutoScanOnStartup.Id = 22
        Me.barchkAutoScanOnStartup.Name = "barchkAutoScanOnStartup"
        '
        'BarSubItem5
        '
        Me.BarSubItem5.Caption = "Image"
        Me.BarSubItem5.Glyph = Global.GarroLia.Docs.Imager.My.Resources.Resources.Paint
        Me.BarSubItem5.Id = 30
        Me.BarSubItem5.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem3), New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnRotateLeft), New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnRotateRight), New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnFlipVertical), New DevExpress.XtraBars.LinkPersistInfo(Me.barchkUseSelection, True), New DevExpress.XtraBars.LinkPersistInfo(Me.barchkUseMagnifierGlass), New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnCropImage, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem6)})
        Me.BarSubItem5.Name = "BarSubItem5"
        '
        'BarSubItem3
        '
        Me.BarSubItem3.Caption = "View"
        Me.BarSubItem3.Id = 7
        Me.BarSubItem3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnViewNormal), New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnViewBestFit), New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnViewFitToWidth), New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnViewFitToHeight), New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnViewScale), New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnViewPixelToPixel)})
        Me.BarSubItem3.Name = "BarSubItem3"
        '
        'barbtnViewNormal
        '
        Me.barbtnViewNormal.Caption = "Normal"
        Me.barbtnViewNormal.Id = 9
        Me.barbtnViewNormal.Name = "barbtnViewNormal"
        '
        'barbtnViewBestFit
        '
        Me.barbtnViewBestFit.Caption = "Best Fit"
        Me.barbtnViewBestFit.Id = 8
        Me.barbtnViewBestFit.Name = "barbtnViewBestFit"
        '
        'barbtnViewFitToWidth
        '
        Me.barbtnViewFitToWidth.Caption = "Fit To Width"
        Me.barbtnViewFitToWidth.Id = 10
        Me.barbtnViewFitToWidth.Name = "barbtnViewFitToWidth"
        '
        'barbtnViewFitToHeight
        '
        Me.barbtnViewFitToHeight.Caption = "Fit To Height"
        Me.barbtnViewFitToHeight.Id = 11
        Me.barbtnViewFitToHeight.Name = "barbtnViewFitToHeight"
        '
        'barbtnViewScale
        '
        Me.barbtnViewScale.Caption = "Scale"
        Me.barbtnViewScale.Id = 12
        Me.barbtnViewScale.Name = "barbtnViewScale"
        '
        'barbtnViewPixelToPixel
        '
        Me.barbtnViewPixelToPixel.Caption = "Pixel To Pixel"
        Me.barbtnViewPixelToPixel.Id = 13
        Me.barbtnViewPixelToPixel.Name = "barbtnViewPixelToPixel"
        '
        'barbtnRotateLeft
        '
        Me.barbtnRotateLeft.Caption = "Rotate Left"
        Me.barbtnRotateLeft.Id = 32
        Me.barbtnRotateLeft.Name = "barbtnRotateLeft"
        '
        'barbtnRotateRight
        '
        Me.barbtnRotateRight.Caption = "Rotate Right"
        Me.barbtnRotateRight.Id = 31
        Me.barbtnRotateRight.Name = "barbtnRotateRight"
        '
        'barbtnFlipVertical
        '
        Me.barbtnFlipVertical.Caption = "Flip Vertical"
        Me.barbtnFlipVertical.Id = 33
        Me.barbtnFlipVertical.Name = "barbtnFlipVertical"
        '
        'barchkUseSelection
        '
        Me.barchkUseSelection.Caption = "Show Selection"
        Me.barchkUseSelection.Id = 35
        Me.barchkUseSelection.Name = "barchkUseSelection"
        '
        'barchkUseMagnifierGlass
        '
        Me.barchkUseMagnifierGlass.Caption = "Use Magnifier Glass"
        Me.barchkUseMagnifierGlass.Id = 36
        Me.barchkUseMagnifierGlass.Name = "barchkUseMagnifierGlass"
        '
        'barbtnCropImage
        '
        Me.barbtnCropImage.Caption = "Crop Image Selection"
        Me.barbtnCropImage.Id = 37
        Me.barbtnCropImage.Name = "barbtnCropImage"
        '
        'BarSubItem6
        '
        Me.BarSubItem6.Caption = "Convert"
        Me.BarSubItem6.Id = 41
        Me.BarSubItem6.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.batrbtnConvertToRGB), New DevExpress.XtraBars.LinkPersistInfo(Me.batrbtnConvertToGray), New DevExpress.XtraBars.LinkPersistInfo(Me.batrbtnConvertToBlackAndWhite)})
        Me.BarSubItem6.Name = "BarSubItem6"
        '
        'batrbtnConvertToRGB
        '
        Me.batrbtnConvertToRGB.Caption = "Convert To RGB"
        Me.batrbtnConvertToRGB.Id = 42
        Me.batrbtnConvertToRGB.Name = "batrbtnConvertToRGB"
        '
        'batrbtnConvertToGray
        '
        Me.batrbtnConvertToGray.Caption = "Convert To Grayscale"
        Me.batrbtnConvertToGray.Id = 43
        Me.batrbtnConvertToGray.Name = "batrbtnConvertToGray"
        '
        'batrbtnConvertToBlackAndWhite
        '
        Me.batrbtnConvertToBlackAndWhite.Caption = "Convert To Black And White"
        Me.batrbtnConvertToBlackAndWhite.Id = 44
        Me.batrbtnConvertToBlackAndWhite.Name = "batrbtnConvertToBlackAndWhite"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "About"
        Me.BarButtonItem1.Glyph = Global.GarroLia.Docs.Imager.My.Resources.Resources.Help
        Me.BarButtonItem1.Id = 38
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.lblStatus)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Status bar"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Caption = "Status:"
        Me.BarStaticItem1.Id = 14
        Me.BarStaticItem1.Name = "BarStaticItem1"
        Me.BarStaticItem1.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'lblStatus
        '
        Me.lblStatus.Caption = ":"
        Me.lblStatus.Id = 15
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'Bar1
        '
        Me.Bar1.BarName = "Custom 4"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 1
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barbtnAquire, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barbtnAppendScan, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barbtnInsertScan, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barbtnPreviousPage, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barbtnNextPage, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Custom 4"
        '
        'barbtnAquire
        '
        Me.barbtnAquire.Caption = "Scan"
        Me.barbtnAquire.Glyph = Global.GarroLia.Docs.Imager.My.Resources.Resources.Print
        Me.barbtnAquire.Id = 6
        Me.barbtnAquire.Name = "barbtnAquire"
        '
        'barbtnAppendScan
        '
        Me.barbtnAppendScan.Caption = "Append Scan"
        Me.barbtnAppendScan.Glyph = Global.GarroLia.Docs.Imager.My.Resources.Resources.Printer_Add
        Me.barbtnAppendScan.Id = 23
        Me.barbtnAppendScan.Name = "barbtnAppendScan"
        '
        'barbtnInsertScan
        '
        Me.barbtnInsertScan.Caption = "Insert Scan"
        Me.barbtnInsertScan.Glyph = Global.GarroLia.Docs.Imager.My.Resources.Resources.Print_Picture
        Me.barbtnInsertScan.Id = 24
        Me.barbtnInsertScan.Name = "barbtnInsertScan"
        '
        'barbtnPreviousPage
        '
        Me.barbtnPreviousPage.Caption = "Previous Page"
        Me.barbtnPreviousPage.Glyph = Global.GarroLia.Docs.Imager.My.Resources.Resources.File_Left1
        Me.barbtnPreviousPage.Id = 27
        Me.barbtnPreviousPage.Name = "barbtnPreviousPage"
        '
        'barbtnNextPage
        '
        Me.barbtnNextPage.Caption = "Next Page"
        Me.barbtnNextPage.Glyph = Global.GarroLia.Docs.Imager.My.Resources.Resources.File_Right1
        Me.barbtnNextPage.Id = 29
        Me.barbtnNextPage.Name = "barbtnNextPage"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "BarButtonItem3"
        Me.BarButtonItem3.Id = 17
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Caption = "BarEditItem1"
        Me.BarEditItem1.Edit = Me.RepositoryItemSpinEdit1
        Me.BarEditItem1.Id = 28
        Me.BarEditItem1.Name = "BarEditItem1"
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'RepositoryItemTextEdit2
        '
        Me.RepositoryItemTextEdit2.AutoHeight = False
        Me.RepositoryItemTextEdit2.Name = "RepositoryItemTextEdit2"
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 53)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.ThumbnailViewer1)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.ImageViewer1)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(809, 497)
        Me.SplitContainerControl1.SplitterPosition = 134
        Me.SplitContainerControl1.TabIndex = 5
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(809, 573)
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GarroLia-Imager"
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageViewer1 As Vintasoft.Imaging.ImageViewer
    Friend WithEvents ThumbnailViewer1 As Vintasoft.Imaging.ThumbnailViewer
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarSubItem2 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents barbtnSelectScanner As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barchkShowScannerInterface As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents barbtnShowScannerUIOnLoad As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barbtnAquire As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem3 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents barbtnViewNormal As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barbtnViewBestFit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barbtnViewFitToWidth As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barbtnViewFitToHeight As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barbtnViewScale As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barbtnViewPixelToPixel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barChkShowIndicators As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents lblStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarSubItem4 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barchkIsModalScannerInterface As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents barchkDisableAfterAcquire As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents barchkAutoScanOnStartup As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents barbtnAppendScan As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barbtnInsertScan As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barbtnPreviousPage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents barbtnNextPage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemTextEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents BarSubItem5 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents barbtnRotateRight As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barbtnRotateLeft As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barbtnFlipVertical As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barchkUseSelection As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents barchkUseMagnifierGlass As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents barbtnCropImage As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BGWorkerStartScanWorkAround As System.ComponentModel.BackgroundWorker
    Friend WithEvents BarSubItem6 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents batrbtnConvertToRGB As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents batrbtnConvertToGray As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents batrbtnConvertToBlackAndWhite As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeletePageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem

End Class
