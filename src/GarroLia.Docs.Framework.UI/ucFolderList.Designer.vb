Imports GarroLia.Docs.Framework.Core
Imports GarroLia.Docs.Framework.Business
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Columns


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFolderList
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFolderList))
        Me.tlstFolders = New DevExpress.XtraTreeList.TreeList()
        Me.tcolIndex1 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.barbtnCreateFolder = New DevExpress.XtraBars.BarButtonItem()
        Me.barbtnEditFolder = New DevExpress.XtraBars.BarButtonItem()
        Me.barbtnDeleteFolder = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItemFolCount = New DevExpress.XtraBars.BarStaticItem()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.barbtnPrevious = New DevExpress.XtraBars.BarButtonItem()
        Me.barbtnNext = New DevExpress.XtraBars.BarButtonItem()
        Me.BarEditItemSeekPage = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.barlblPageStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.bartxtMaxfolderMatches = New DevExpress.XtraBars.BarStaticItem()
        Me.barbtnUDMaxReturnCount = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemSpinEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.barbtnExitApplication = New DevExpress.XtraBars.BarButtonItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        CType(Me.tlstFolders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlstFolders
        '
        Me.tlstFolders.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right)
        Me.tlstFolders.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.tcolIndex1})
        Me.tlstFolders.Location = New System.Drawing.Point(0, 1)
        Me.tlstFolders.Name = "tlstFolders"
        Me.tlstFolders.OptionsView.ShowIndicator = False
        Me.tlstFolders.OptionsView.ShowRoot = False
        Me.tlstFolders.RowHeight = 20
        Me.tlstFolders.Size = New System.Drawing.Size(584, 213)
        Me.tlstFolders.StateImageList = Me.ImageList1
        Me.tlstFolders.TabIndex = 0
        '
        'tcolIndex1
        '
        Me.tcolIndex1.Caption = "tcolIndex1"
        Me.tcolIndex1.FieldName = "tcolIndex1"
        Me.tcolIndex1.Name = "tcolIndex1"
        Me.tcolIndex1.OptionsColumn.AllowEdit = False
        Me.tcolIndex1.OptionsColumn.AllowFocus = False
        Me.tcolIndex1.OptionsColumn.AllowMove = False
        Me.tcolIndex1.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.tcolIndex1.OptionsColumn.AllowSort = False
        Me.tcolIndex1.OptionsColumn.ShowInCustomizationForm = False
        Me.tcolIndex1.Visible = True
        Me.tcolIndex1.VisibleIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "folder.png")
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2, Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barbtnCreateFolder, Me.barbtnEditFolder, Me.barbtnExitApplication, Me.barbtnDeleteFolder, Me.barbtnPrevious, Me.barlblPageStatus, Me.barbtnNext, Me.BarEditItemSeekPage, Me.BarStaticItemFolCount, Me.barbtnUDMaxReturnCount, Me.bartxtMaxfolderMatches})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 11
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit1, Me.RepositoryItemSpinEdit1})
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barbtnCreateFolder, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barbtnEditFolder, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barbtnDeleteFolder, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItemFolCount, True)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableClose = True
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'barbtnCreateFolder
        '
        Me.barbtnCreateFolder.Caption = "New"
        Me.barbtnCreateFolder.Glyph = My.Resources.Resources.folder_add
        Me.barbtnCreateFolder.Id = 0
        Me.barbtnCreateFolder.Name = "barbtnCreateFolder"
        '
        'barbtnEditFolder
        '
        Me.barbtnEditFolder.Caption = "Edit"
        Me.barbtnEditFolder.Glyph = My.Resources.Resources.folder_edit
        Me.barbtnEditFolder.Id = 1
        Me.barbtnEditFolder.Name = "barbtnEditFolder"
        '
        'barbtnDeleteFolder
        '
        Me.barbtnDeleteFolder.Caption = "Delete"
        Me.barbtnDeleteFolder.Glyph = My.Resources.Resources.folder_remove
        Me.barbtnDeleteFolder.Id = 2
        Me.barbtnDeleteFolder.Name = "barbtnDeleteFolder"
        '
        'BarStaticItemFolCount
        '
        Me.BarStaticItemFolCount.Caption = "Folder Count:"
        Me.BarStaticItemFolCount.Id = 8
        Me.BarStaticItemFolCount.Name = "BarStaticItemFolCount"
        Me.BarStaticItemFolCount.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'Bar1
        '
        Me.Bar1.BarName = "PageItems"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnPrevious), New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnNext, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarEditItemSeekPage, True), New DevExpress.XtraBars.LinkPersistInfo(Me.barlblPageStatus), New DevExpress.XtraBars.LinkPersistInfo(Me.bartxtMaxfolderMatches), New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnUDMaxReturnCount)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DisableClose = True
        Me.Bar1.OptionsBar.DisableCustomization = True
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        Me.Bar1.Text = "PageItems"
        '
        'barbtnPrevious
        '
        Me.barbtnPrevious.Caption = "Previous"
        Me.barbtnPrevious.Id = 4
        Me.barbtnPrevious.Name = "barbtnPrevious"
        '
        'barbtnNext
        '
        Me.barbtnNext.Caption = "Next"
        Me.barbtnNext.Id = 6
        Me.barbtnNext.Name = "barbtnNext"
        '
        'BarEditItemSeekPage
        '
        Me.BarEditItemSeekPage.Caption = "BarEditItem1"
        Me.BarEditItemSeekPage.Edit = Me.RepositoryItemButtonEdit1
        Me.BarEditItemSeekPage.Id = 7
        Me.BarEditItemSeekPage.Name = "BarEditItemSeekPage"
        Me.BarEditItemSeekPage.Width = 85
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Seek", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing)})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        '
        'barlblPageStatus
        '
        Me.barlblPageStatus.Caption = "Page 0 of 0"
        Me.barlblPageStatus.Id = 5
        Me.barlblPageStatus.Name = "barlblPageStatus"
        Me.barlblPageStatus.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'bartxtMaxfolderMatches
        '
        Me.bartxtMaxfolderMatches.Caption = "Maximum Folder Matches"
        Me.bartxtMaxfolderMatches.Id = 10
        Me.bartxtMaxfolderMatches.Name = "bartxtMaxfolderMatches"
        Me.bartxtMaxfolderMatches.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'barbtnUDMaxReturnCount
        '
        Me.barbtnUDMaxReturnCount.Caption = "BarEditItem1"
        Me.barbtnUDMaxReturnCount.Edit = Me.RepositoryItemSpinEdit1
        Me.barbtnUDMaxReturnCount.EditValue = "2500"
        Me.barbtnUDMaxReturnCount.Id = 9
        Me.barbtnUDMaxReturnCount.Name = "barbtnUDMaxReturnCount"
        '
        'RepositoryItemSpinEdit1
        '
        Me.RepositoryItemSpinEdit1.AutoHeight = False
        Me.RepositoryItemSpinEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemSpinEdit1.MaxValue = New Decimal(New Integer() {25000, 0, 0, 0})
        Me.RepositoryItemSpinEdit1.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.RepositoryItemSpinEdit1.Name = "RepositoryItemSpinEdit1"
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StandaloneBarDockControl1.AutoSizeInLayoutControl = True
        Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(0, 214)
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(584, 24)
        Me.StandaloneBarDockControl1.Text = "StandaloneBarDockControl1"
        '
        'barbtnExitApplication
        '
        Me.barbtnExitApplication.Caption = "Exit"
        Me.barbtnExitApplication.Glyph = My.Resources.Resources.application_remove
        Me.barbtnExitApplication.Id = 3
        Me.barbtnExitApplication.Name = "barbtnExitApplication"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right)
        Me.SplitContainerControl1.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.StandaloneBarDockControl1)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.tlstFolders)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.MinSize = 46
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(588, 294)
        Me.SplitContainerControl1.SplitterPosition = 46
        Me.SplitContainerControl1.TabIndex = 5
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'ucFolderList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "ucFolderList"
        Me.Size = New System.Drawing.Size(588, 317)
        CType(Me.tlstFolders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpinEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlstFolders As DevExpress.XtraTreeList.TreeList
    Friend WithEvents tcolIndex1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barbtnCreateFolder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barbtnEditFolder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barbtnDeleteFolder As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barbtnExitApplication As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents barbtnPrevious As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barlblPageStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barbtnNext As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarEditItemSeekPage As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents BarStaticItemFolCount As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barbtnUDMaxReturnCount As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents bartxtMaxfolderMatches As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl

End Class
