<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCabinetSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCabinetSearch))
        Me.btnSearch = New DevExpress.XtraEditors.SimpleButton
        Me.txtDocumentName = New DevExpress.XtraEditors.TextEdit
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.tlstDocuments = New DevExpress.XtraTreeList.TreeList
        Me.tcolDocName = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.tcolFileSize = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.tcolCreatedOn = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.tcolCreatedBy = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.tcolCabinetName = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.tlstSearchCabinets = New DevExpress.XtraTreeList.TreeList
        Me.tcolCabinetNameOnList = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar
        Me.barbtnOpenDocuments = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.barbtnOpenDocument = New DevExpress.XtraBars.BarButtonItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblResults = New System.Windows.Forms.Label
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl
        CType(Me.txtDocumentName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tlstDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tlstSearchCabinets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSearch
        '
        Me.btnSearch.Image = My.Resources.Resources.search
        Me.btnSearch.Location = New System.Drawing.Point(346, 2)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnSearch.TabIndex = 0
        Me.btnSearch.Text = "Search"
        '
        'txtDocumentName
        '
        Me.txtDocumentName.Location = New System.Drawing.Point(224, 3)
        Me.txtDocumentName.Name = "txtDocumentName"
        Me.txtDocumentName.Size = New System.Drawing.Size(116, 20)
        Me.txtDocumentName.TabIndex = 2
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(140, 6)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(78, 13)
        Me.LabelControl1.TabIndex = 3
        Me.LabelControl1.Text = "Document Name"
        '
        'tlstDocuments
        '
        Me.tlstDocuments.AllowDrop = True
        Me.tlstDocuments.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.tcolDocName, Me.tcolFileSize, Me.tcolCreatedOn, Me.tcolCreatedBy, Me.tcolCabinetName})
        Me.tlstDocuments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlstDocuments.Location = New System.Drawing.Point(0, 0)
        Me.tlstDocuments.Name = "tlstDocuments"
        Me.tlstDocuments.OptionsBehavior.KeepSelectedOnClick = False
        Me.tlstDocuments.OptionsSelection.MultiSelect = True
        Me.tlstDocuments.OptionsView.ShowIndicator = False
        Me.tlstDocuments.OptionsView.ShowRoot = False
        Me.tlstDocuments.RowHeight = 20
        Me.tlstDocuments.Size = New System.Drawing.Size(614, 278)
        Me.tlstDocuments.TabIndex = 6
        '
        'tcolDocName
        '
        Me.tcolDocName.Caption = "Name"
        Me.tcolDocName.FieldName = "tcolDocName"
        Me.tcolDocName.Name = "tcolDocName"
        Me.tcolDocName.OptionsColumn.AllowEdit = False
        Me.tcolDocName.OptionsColumn.AllowFocus = False
        Me.tcolDocName.Visible = True
        Me.tcolDocName.VisibleIndex = 1
        Me.tcolDocName.Width = 280
        '
        'tcolFileSize
        '
        Me.tcolFileSize.Caption = "Size"
        Me.tcolFileSize.FieldName = "tcolFileSize"
        Me.tcolFileSize.Name = "tcolFileSize"
        Me.tcolFileSize.OptionsColumn.AllowEdit = False
        Me.tcolFileSize.OptionsColumn.AllowFocus = False
        '
        'tcolCreatedOn
        '
        Me.tcolCreatedOn.Caption = "Created On"
        Me.tcolCreatedOn.FieldName = "tcolCreatedOn"
        Me.tcolCreatedOn.Name = "tcolCreatedOn"
        Me.tcolCreatedOn.OptionsColumn.AllowEdit = False
        Me.tcolCreatedOn.OptionsColumn.AllowFocus = False
        Me.tcolCreatedOn.Visible = True
        Me.tcolCreatedOn.VisibleIndex = 2
        Me.tcolCreatedOn.Width = 130
        '
        'tcolCreatedBy
        '
        Me.tcolCreatedBy.Caption = "Created By"
        Me.tcolCreatedBy.FieldName = "tcolCreatedBy"
        Me.tcolCreatedBy.Name = "tcolCreatedBy"
        Me.tcolCreatedBy.OptionsColumn.AllowEdit = False
        Me.tcolCreatedBy.OptionsColumn.AllowFocus = False
        Me.tcolCreatedBy.Width = 74
        '
        'tcolCabinetName
        '
        Me.tcolCabinetName.Caption = "Cabinet Name"
        Me.tcolCabinetName.FieldName = "tcolCabinetName"
        Me.tcolCabinetName.Name = "tcolCabinetName"
        Me.tcolCabinetName.OptionsColumn.AllowEdit = False
        Me.tcolCabinetName.OptionsColumn.AllowFocus = False
        Me.tcolCabinetName.Visible = True
        Me.tcolCabinetName.VisibleIndex = 0
        Me.tcolCabinetName.Width = 135
        '
        'tlstSearchCabinets
        '
        Me.tlstSearchCabinets.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.tcolCabinetNameOnList})
        Me.tlstSearchCabinets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlstSearchCabinets.Location = New System.Drawing.Point(0, 0)
        Me.tlstSearchCabinets.Name = "tlstSearchCabinets"
        Me.tlstSearchCabinets.OptionsBehavior.KeepSelectedOnClick = False
        Me.tlstSearchCabinets.OptionsSelection.MultiSelect = True
        Me.tlstSearchCabinets.OptionsView.ShowIndicator = False
        Me.tlstSearchCabinets.OptionsView.ShowRoot = False
        Me.tlstSearchCabinets.Size = New System.Drawing.Size(133, 302)
        Me.tlstSearchCabinets.TabIndex = 8
        '
        'tcolCabinetNameOnList
        '
        Me.tcolCabinetNameOnList.Caption = "Cabinet Name"
        Me.tcolCabinetNameOnList.FieldName = "tcolCabinetNameOnList"
        Me.tcolCabinetNameOnList.Name = "tcolCabinetNameOnList"
        Me.tcolCabinetNameOnList.OptionsColumn.AllowEdit = False
        Me.tcolCabinetNameOnList.OptionsColumn.AllowFocus = False
        Me.tcolCabinetNameOnList.OptionsColumn.AllowMove = False
        Me.tcolCabinetNameOnList.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.tcolCabinetNameOnList.OptionsColumn.AllowSort = False
        Me.tcolCabinetNameOnList.OptionsColumn.ShowInCustomizationForm = False
        Me.tcolCabinetNameOnList.Visible = True
        Me.tcolCabinetNameOnList.VisibleIndex = 0
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barbtnOpenDocuments, Me.BarButtonItem1})
        Me.BarManager1.MainMenu = Me.Bar1
        Me.BarManager1.MaxItemId = 2
        '
        'Bar1
        '
        Me.Bar1.BarName = "Custom 2"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barbtnOpenDocuments, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem1)})
        Me.Bar1.OptionsBar.AllowQuickCustomization = False
        Me.Bar1.OptionsBar.DrawDragBorder = False
        Me.Bar1.OptionsBar.MultiLine = True
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        Me.Bar1.Text = "Custom 2"
        '
        'barbtnOpenDocuments
        '
        Me.barbtnOpenDocuments.Caption = "Open"
        Me.barbtnOpenDocuments.Glyph = My.Resources.Resources.page_search1
        Me.barbtnOpenDocuments.Id = 0
        Me.barbtnOpenDocuments.Name = "barbtnOpenDocuments"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Open FTS"
        Me.BarButtonItem1.Id = 1
        Me.BarButtonItem1.Name = "BarButtonItem1"
        Me.BarButtonItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StandaloneBarDockControl1.AutoSizeInLayoutControl = True
        Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(140, 25)
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(614, 25)
        Me.StandaloneBarDockControl1.Text = "StandaloneBarDockControl1"
        '
        'barDockControlTop
        '
        '
        'barDockControlBottom
        '
        '
        'barDockControlLeft
        '
        '
        'barDockControlRight
        '
        '
        'barbtnOpenDocument
        '
        Me.barbtnOpenDocument.Caption = "Open"
        Me.barbtnOpenDocument.Glyph = My.Resources.Resources.page_search1
        Me.barbtnOpenDocument.Id = 2
        Me.barbtnOpenDocument.Name = "barbtnOpenDocument"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "blog-post-edit-16x16.png")
        Me.ImageList1.Images.SetKeyName(1, "Box_Check.png")
        Me.ImageList1.Images.SetKeyName(2, "Excel.png")
        Me.ImageList1.Images.SetKeyName(3, "Outlook.png")
        Me.ImageList1.Images.SetKeyName(4, "Windows_Vista.png")
        Me.ImageList1.Images.SetKeyName(5, "Word.png")
        Me.ImageList1.Images.SetKeyName(6, "File_Jpg.png")
        '
        'lblResults
        '
        Me.lblResults.AutoSize = True
        Me.lblResults.Location = New System.Drawing.Point(427, 6)
        Me.lblResults.Name = "lblResults"
        Me.lblResults.Size = New System.Drawing.Size(52, 13)
        Me.lblResults.TabIndex = 14
        Me.lblResults.Text = "lblResults"
        '
        'PanelControl1
        '
        Me.PanelControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl1.Controls.Add(Me.tlstDocuments)
        Me.PanelControl1.Location = New System.Drawing.Point(140, 49)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(614, 278)
        Me.PanelControl1.TabIndex = 17
        '
        'PanelControl2
        '
        Me.PanelControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanelControl2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl2.Controls.Add(Me.tlstSearchCabinets)
        Me.PanelControl2.Location = New System.Drawing.Point(1, 25)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(133, 302)
        Me.PanelControl2.TabIndex = 18
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(1, 6)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(82, 13)
        Me.LabelControl2.TabIndex = 20
        Me.LabelControl2.Text = "Search Cabinets:"
        '
        'frmCabinetSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(756, 328)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.PanelControl2)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.StandaloneBarDockControl1)
        Me.Controls.Add(Me.lblResults)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.txtDocumentName)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmCabinetSearch"
        Me.Text = "frmCabinetSearch"
        CType(Me.txtDocumentName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tlstDocuments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tlstSearchCabinets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSearch As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtDocumentName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tlstDocuments As DevExpress.XtraTreeList.TreeList
    Friend WithEvents tcolDocName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tcolFileSize As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tcolCreatedOn As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tcolCreatedBy As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tcolCabinetName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tlstSearchCabinets As DevExpress.XtraTreeList.TreeList
    Friend WithEvents tcolCabinetNameOnList As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barbtnOpenDocument As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents barbtnOpenDocuments As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents lblResults As System.Windows.Forms.Label
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
End Class
