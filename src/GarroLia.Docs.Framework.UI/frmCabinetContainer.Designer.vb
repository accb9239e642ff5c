<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCabinetContainer
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Me.tabctrlCabinets = New DevExpress.XtraTab.XtraTabControl
        Me.xtabHomeTab = New DevExpress.XtraTab.XtraTabPage
        Me.btnOpenCabinetSearch = New DevExpress.XtraEditors.SimpleButton
        Me.btnOpenManagement = New DevExpress.XtraEditors.SimpleButton
        Me.btnOpenCabinet = New DevExpress.XtraEditors.SimpleButton
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem
        Me.barbtnOpenCabinet = New DevExpress.XtraBars.BarButtonItem
        Me.BarBtnManagement = New DevExpress.XtraBars.BarButtonItem
        Me.BarBtnExit = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem
        Me.barchkFolderIndexes = New DevExpress.XtraBars.BarCheckItem
        Me.barchkDocsOnBottom = New DevExpress.XtraBars.BarCheckItem
        Me.BarSubItem3 = New DevExpress.XtraBars.BarSubItem
        Me.barsubbtnCabinetSearch = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem4 = New DevExpress.XtraBars.BarSubItem
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem
        Me.tpgHome = New DevExpress.XtraTab.XtraTabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem
        CType(Me.tabctrlCabinets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabctrlCabinets.SuspendLayout()
        Me.xtabHomeTab.SuspendLayout()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabctrlCabinets
        '
        Me.tabctrlCabinets.ClosePageButtonShowMode = DevExpress.XtraTab.ClosePageButtonShowMode.InAllTabPagesAndTabControlHeader
        Me.tabctrlCabinets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabctrlCabinets.HeaderButtons = DevExpress.XtraTab.TabButtons.Close
        Me.tabctrlCabinets.HeaderButtonsShowMode = DevExpress.XtraTab.TabButtonShowMode.Always
        Me.tabctrlCabinets.Location = New System.Drawing.Point(0, 26)
        Me.tabctrlCabinets.Name = "tabctrlCabinets"
        Me.tabctrlCabinets.PaintStyleName = "Skin"
        Me.tabctrlCabinets.SelectedTabPage = Me.xtabHomeTab
        Me.tabctrlCabinets.ShowHeaderFocus = DevExpress.Utils.DefaultBoolean.[True]
        Me.tabctrlCabinets.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.tabctrlCabinets.Size = New System.Drawing.Size(786, 495)
        Me.tabctrlCabinets.TabIndex = 0
        Me.tabctrlCabinets.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.xtabHomeTab})
        '
        'xtabHomeTab
        '
        Me.xtabHomeTab.Controls.Add(Me.btnOpenCabinetSearch)
        Me.xtabHomeTab.Controls.Add(Me.btnOpenManagement)
        Me.xtabHomeTab.Controls.Add(Me.btnOpenCabinet)
        Me.xtabHomeTab.Name = "xtabHomeTab"
        Me.xtabHomeTab.Size = New System.Drawing.Size(777, 464)
        Me.xtabHomeTab.Text = "Home"
        '
        'btnOpenCabinetSearch
        '
        Me.btnOpenCabinetSearch.Location = New System.Drawing.Point(21, 87)
        Me.btnOpenCabinetSearch.Name = "btnOpenCabinetSearch"
        Me.btnOpenCabinetSearch.Size = New System.Drawing.Size(143, 23)
        Me.btnOpenCabinetSearch.TabIndex = 2
        Me.btnOpenCabinetSearch.Text = "Open Cabinet Search"
        '
        'btnOpenManagement
        '
        Me.btnOpenManagement.Location = New System.Drawing.Point(21, 58)
        Me.btnOpenManagement.Name = "btnOpenManagement"
        Me.btnOpenManagement.Size = New System.Drawing.Size(143, 23)
        Me.btnOpenManagement.TabIndex = 1
        Me.btnOpenManagement.Text = "Open Management"
        '
        'btnOpenCabinet
        '
        Me.btnOpenCabinet.Location = New System.Drawing.Point(21, 29)
        Me.btnOpenCabinet.Name = "btnOpenCabinet"
        Me.btnOpenCabinet.Size = New System.Drawing.Size(143, 23)
        Me.btnOpenCabinet.TabIndex = 0
        Me.btnOpenCabinet.Text = "Open Cabinet"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarSubItem1, Me.BarSubItem2, Me.BarBtnManagement, Me.BarBtnExit, Me.barchkFolderIndexes, Me.barchkDocsOnBottom, Me.barbtnOpenCabinet, Me.BarButtonItem1, Me.BarSubItem3, Me.barsubbtnCabinetSearch, Me.BarSubItem4, Me.BarButtonItem2, Me.BarButtonItem3, Me.BarButtonItem4, Me.BarButtonItem5})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 17
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSubItem1, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSubItem2, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSubItem3, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarSubItem4, DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableClose = True
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Caption = "File"
        Me.BarSubItem1.Glyph = My.Resources.Resources.File_Properties_h
        Me.BarSubItem1.Id = 0
        Me.BarSubItem1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnOpenCabinet), New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtnManagement), New DevExpress.XtraBars.LinkPersistInfo(Me.BarBtnExit)})
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'barbtnOpenCabinet
        '
        Me.barbtnOpenCabinet.Caption = "Open Cabinet"
        Me.barbtnOpenCabinet.Id = 8
        Me.barbtnOpenCabinet.Name = "barbtnOpenCabinet"
        '
        'BarBtnManagement
        '
        Me.BarBtnManagement.Caption = "Management"
        Me.BarBtnManagement.Id = 2
        Me.BarBtnManagement.Name = "BarBtnManagement"
        '
        'BarBtnExit
        '
        Me.BarBtnExit.Caption = "Exit"
        Me.BarBtnExit.Id = 3
        Me.BarBtnExit.Name = "BarBtnExit"
        '
        'BarSubItem2
        '
        Me.BarSubItem2.Caption = "View"
        Me.BarSubItem2.Glyph = My.Resources.Resources.Create_Document
        Me.BarSubItem2.Id = 1
        Me.BarSubItem2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barchkFolderIndexes), New DevExpress.XtraBars.LinkPersistInfo(Me.barchkDocsOnBottom)})
        Me.BarSubItem2.Name = "BarSubItem2"
        '
        'barchkFolderIndexes
        '
        Me.barchkFolderIndexes.Caption = "Show Folder Indexes"
        Me.barchkFolderIndexes.Id = 6
        Me.barchkFolderIndexes.Name = "barchkFolderIndexes"
        '
        'barchkDocsOnBottom
        '
        Me.barchkDocsOnBottom.Caption = "Show Documents On Bottom"
        Me.barchkDocsOnBottom.Id = 7
        Me.barchkDocsOnBottom.Name = "barchkDocsOnBottom"
        '
        'BarSubItem3
        '
        Me.BarSubItem3.Caption = "Tools"
        Me.BarSubItem3.Glyph = My.Resources.Resources.Tools_Document
        Me.BarSubItem3.Id = 10
        Me.BarSubItem3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barsubbtnCabinetSearch), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem1)})
        Me.BarSubItem3.Name = "BarSubItem3"
        '
        'barsubbtnCabinetSearch
        '
        Me.barsubbtnCabinetSearch.Caption = "Cabinet Search"
        Me.barsubbtnCabinetSearch.Id = 11
        Me.barsubbtnCabinetSearch.Name = "barsubbtnCabinetSearch"
        '
        'BarSubItem4
        '
        Me.BarSubItem4.Caption = "Help"
        Me.BarSubItem4.Glyph = My.Resources.Resources.Help
        Me.BarSubItem4.Id = 12
        Me.BarSubItem4.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem2), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem3), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem4), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem5)})
        Me.BarSubItem4.Name = "BarSubItem4"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "About"
        Me.BarButtonItem2.Id = 13
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "Test"
        Me.BarButtonItem3.Id = 14
        Me.BarButtonItem3.Name = "BarButtonItem3"
        Me.BarButtonItem3.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Import Folders From CSV"
        Me.BarButtonItem1.Id = 9
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'tpgHome
        '
        Me.tpgHome.Name = "tpgHome"
        Me.tpgHome.PageVisible = False
        Me.tpgHome.Size = New System.Drawing.Size(777, 380)
        Me.tpgHome.Tag = "-1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(486, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 0
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "Help (Local Help File)"
        Me.BarButtonItem4.Id = 15
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "Help (Internet Based Help File)"
        Me.BarButtonItem5.Id = 16
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'frmCabinetContainer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(786, 521)
        Me.Controls.Add(Me.tabctrlCabinets)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Name = "frmCabinetContainer"
        Me.Text = "frmCabinetContainer"
        CType(Me.tabctrlCabinets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabctrlCabinets.ResumeLayout(False)
        Me.xtabHomeTab.ResumeLayout(False)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabctrlCabinets As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarSubItem1 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarSubItem2 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarBtnManagement As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarBtnExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barchkFolderIndexes As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents barchkDocsOnBottom As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents barbtnOpenCabinet As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem3 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents barsubbtnCabinetSearch As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem4 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents xtabHomeTab As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tpgHome As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOpenManagement As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnOpenCabinet As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnOpenCabinetSearch As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem5 As DevExpress.XtraBars.BarButtonItem

End Class
