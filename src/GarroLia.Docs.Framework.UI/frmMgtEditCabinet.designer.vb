<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMgtEditCabinet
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
        Me.components = New System.ComponentModel.Container()
        Me.btnSave = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCabinetName = New DevExpress.XtraEditors.TextEdit()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.btnMoveIndexDown = New DevExpress.XtraEditors.SimpleButton()
        Me.btnMoveIndexUp = New DevExpress.XtraEditors.SimpleButton()
        Me.btnDeleteIndex = New DevExpress.XtraEditors.SimpleButton()
        Me.tlstIndexes = New DevExpress.XtraTreeList.TreeList()
        Me.tcolIndexName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.tcolType = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.btnAddIndex = New DevExpress.XtraEditors.DropDownButton()
        Me.PopupMenu1 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.barbtnAddString = New DevExpress.XtraBars.BarButtonItem()
        Me.batbtnAddNumeric = New DevExpress.XtraBars.BarButtonItem()
        Me.barbtnDateTime = New DevExpress.XtraBars.BarButtonItem()
        Me.barbtnAutoID = New DevExpress.XtraBars.BarButtonItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.xTabIndexes = New DevExpress.XtraTab.XtraTabPage()
        Me.xTabDocTabs = New DevExpress.XtraTab.XtraTabPage()
        Me.btnDeleteTab = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAddTab = New DevExpress.XtraEditors.SimpleButton()
        Me.tlstDocTabs = New DevExpress.XtraTreeList.TreeList()
        Me.tcolTabName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        CType(Me.txtCabinetName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tlstIndexes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.xTabIndexes.SuspendLayout()
        Me.xTabDocTabs.SuspendLayout()
        CType(Me.tlstDocTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(408, 60)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(12, 12)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(67, 13)
        Me.LabelControl1.TabIndex = 1
        Me.LabelControl1.Text = "Cabinet Name"
        '
        'txtCabinetName
        '
        Me.txtCabinetName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCabinetName.Location = New System.Drawing.Point(86, 9)
        Me.txtCabinetName.Name = "txtCabinetName"
        Me.txtCabinetName.Size = New System.Drawing.Size(301, 20)
        Me.txtCabinetName.TabIndex = 2
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton1.Location = New System.Drawing.Point(408, 89)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton1.TabIndex = 4
        Me.SimpleButton1.Text = "Cancel"
        '
        'btnMoveIndexDown
        '
        Me.btnMoveIndexDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMoveIndexDown.Location = New System.Drawing.Point(252, 255)
        Me.btnMoveIndexDown.Name = "btnMoveIndexDown"
        Me.btnMoveIndexDown.Size = New System.Drawing.Size(79, 23)
        Me.btnMoveIndexDown.TabIndex = 8
        Me.btnMoveIndexDown.Text = "Move Down"
        '
        'btnMoveIndexUp
        '
        Me.btnMoveIndexUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMoveIndexUp.Location = New System.Drawing.Point(171, 255)
        Me.btnMoveIndexUp.Name = "btnMoveIndexUp"
        Me.btnMoveIndexUp.Size = New System.Drawing.Size(75, 23)
        Me.btnMoveIndexUp.TabIndex = 7
        Me.btnMoveIndexUp.Text = "Move Up"
        '
        'btnDeleteIndex
        '
        Me.btnDeleteIndex.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteIndex.Location = New System.Drawing.Point(90, 255)
        Me.btnDeleteIndex.Name = "btnDeleteIndex"
        Me.btnDeleteIndex.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteIndex.TabIndex = 6
        Me.btnDeleteIndex.Text = "Delete Index"
        '
        'tlstIndexes
        '
        Me.tlstIndexes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlstIndexes.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.tcolIndexName, Me.tcolType})
        Me.tlstIndexes.Location = New System.Drawing.Point(0, 2)
        Me.tlstIndexes.Name = "tlstIndexes"
        Me.tlstIndexes.OptionsView.ShowIndicator = False
        Me.tlstIndexes.OptionsView.ShowRoot = False
        Me.tlstIndexes.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1})
        Me.tlstIndexes.Size = New System.Drawing.Size(363, 247)
        Me.tlstIndexes.TabIndex = 9
        '
        'tcolIndexName
        '
        Me.tcolIndexName.Caption = "Index Name"
        Me.tcolIndexName.FieldName = "tcolIndexName"
        Me.tcolIndexName.Name = "tcolIndexName"
        Me.tcolIndexName.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.tcolIndexName.OptionsColumn.AllowSort = False
        Me.tcolIndexName.OptionsColumn.ShowInCustomizationForm = False
        Me.tcolIndexName.Visible = True
        Me.tcolIndexName.VisibleIndex = 0
        Me.tcolIndexName.Width = 191
        '
        'tcolType
        '
        Me.tcolType.Caption = "Type"
        Me.tcolType.ColumnEdit = Me.RepositoryItemComboBox1
        Me.tcolType.FieldName = "tcolType"
        Me.tcolType.Name = "tcolType"
        Me.tcolType.OptionsColumn.AllowEdit = False
        Me.tcolType.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.tcolType.OptionsColumn.AllowSort = False
        Me.tcolType.OptionsColumn.ShowInCustomizationForm = False
        Me.tcolType.Visible = True
        Me.tcolType.VisibleIndex = 1
        Me.tcolType.Width = 118
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Items.AddRange(New Object() {"AutoID", "String", "DateTime", "Numeric"})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        Me.RepositoryItemComboBox1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'btnAddIndex
        '
        Me.btnAddIndex.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddIndex.DropDownControl = Me.PopupMenu1
        Me.btnAddIndex.Location = New System.Drawing.Point(0, 255)
        Me.btnAddIndex.Name = "btnAddIndex"
        Me.btnAddIndex.Size = New System.Drawing.Size(84, 23)
        Me.btnAddIndex.TabIndex = 10
        Me.btnAddIndex.Text = "Add Index"
        '
        'PopupMenu1
        '
        Me.PopupMenu1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnAddString), New DevExpress.XtraBars.LinkPersistInfo(Me.batbtnAddNumeric), New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnDateTime), New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnAutoID)})
        Me.PopupMenu1.Manager = Me.BarManager1
        Me.PopupMenu1.Name = "PopupMenu1"
        '
        'barbtnAddString
        '
        Me.barbtnAddString.Caption = "String"
        Me.barbtnAddString.Id = 0
        Me.barbtnAddString.Name = "barbtnAddString"
        '
        'batbtnAddNumeric
        '
        Me.batbtnAddNumeric.Caption = "Numeric"
        Me.batbtnAddNumeric.Id = 1
        Me.batbtnAddNumeric.Name = "batbtnAddNumeric"
        '
        'barbtnDateTime
        '
        Me.barbtnDateTime.Caption = "DateTime"
        Me.barbtnDateTime.Id = 2
        Me.barbtnDateTime.Name = "barbtnDateTime"
        '
        'barbtnAutoID
        '
        Me.barbtnAutoID.Caption = "AutoID"
        Me.barbtnAutoID.Id = 3
        Me.barbtnAutoID.Name = "barbtnAutoID"
        Me.barbtnAutoID.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barbtnAddString, Me.batbtnAddNumeric, Me.barbtnDateTime, Me.barbtnAutoID})
        Me.BarManager1.MaxItemId = 4
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(12, 35)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.xTabIndexes
        Me.XtraTabControl1.Size = New System.Drawing.Size(375, 312)
        Me.XtraTabControl1.TabIndex = 11
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.xTabIndexes, Me.xTabDocTabs})
        '
        'xTabIndexes
        '
        Me.xTabIndexes.Controls.Add(Me.tlstIndexes)
        Me.xTabIndexes.Controls.Add(Me.btnAddIndex)
        Me.xTabIndexes.Controls.Add(Me.btnMoveIndexDown)
        Me.xTabIndexes.Controls.Add(Me.btnDeleteIndex)
        Me.xTabIndexes.Controls.Add(Me.btnMoveIndexUp)
        Me.xTabIndexes.Name = "xTabIndexes"
        Me.xTabIndexes.Size = New System.Drawing.Size(366, 281)
        Me.xTabIndexes.Text = "Indexes"
        '
        'xTabDocTabs
        '
        Me.xTabDocTabs.Controls.Add(Me.btnDeleteTab)
        Me.xTabDocTabs.Controls.Add(Me.btnAddTab)
        Me.xTabDocTabs.Controls.Add(Me.tlstDocTabs)
        Me.xTabDocTabs.Name = "xTabDocTabs"
        Me.xTabDocTabs.Size = New System.Drawing.Size(366, 281)
        Me.xTabDocTabs.Text = "Default Sub Folders"
        '
        'btnDeleteTab
        '
        Me.btnDeleteTab.Location = New System.Drawing.Point(3, 27)
        Me.btnDeleteTab.Name = "btnDeleteTab"
        Me.btnDeleteTab.Size = New System.Drawing.Size(96, 23)
        Me.btnDeleteTab.TabIndex = 11
        Me.btnDeleteTab.Text = "Delete"
        '
        'btnAddTab
        '
        Me.btnAddTab.Location = New System.Drawing.Point(3, 3)
        Me.btnAddTab.Name = "btnAddTab"
        Me.btnAddTab.Size = New System.Drawing.Size(96, 23)
        Me.btnAddTab.TabIndex = 10
        Me.btnAddTab.Text = "Add Sub Folder"
        '
        'tlstDocTabs
        '
        Me.tlstDocTabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlstDocTabs.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.tcolTabName})
        Me.tlstDocTabs.Location = New System.Drawing.Point(105, 3)
        Me.tlstDocTabs.Name = "tlstDocTabs"
        Me.tlstDocTabs.OptionsView.ShowIndicator = False
        Me.tlstDocTabs.OptionsView.ShowRoot = False
        Me.tlstDocTabs.Size = New System.Drawing.Size(227, 217)
        Me.tlstDocTabs.TabIndex = 9
        '
        'tcolTabName
        '
        Me.tcolTabName.AppearanceHeader.Options.UseTextOptions = True
        Me.tcolTabName.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tcolTabName.Caption = "Sub Folder"
        Me.tcolTabName.FieldName = "tcolTabName"
        Me.tcolTabName.Name = "tcolTabName"
        Me.tcolTabName.OptionsColumn.AllowSort = False
        Me.tcolTabName.Visible = True
        Me.tcolTabName.VisibleIndex = 0
        '
        'frmMgtEditCabinet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(499, 367)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.txtCabinetName)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.MinimumSize = New System.Drawing.Size(507, 394)
        Me.Name = "frmMgtEditCabinet"
        Me.Text = "Edit Cabinet"
        CType(Me.txtCabinetName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tlstIndexes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.xTabIndexes.ResumeLayout(False)
        Me.xTabDocTabs.ResumeLayout(False)
        CType(Me.tlstDocTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSave As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCabinetName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnMoveIndexDown As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnMoveIndexUp As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnDeleteIndex As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents tlstIndexes As DevExpress.XtraTreeList.TreeList
    Friend WithEvents tcolIndexName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tcolType As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents btnAddIndex As DevExpress.XtraEditors.DropDownButton
    Friend WithEvents PopupMenu1 As DevExpress.XtraBars.PopupMenu
    Friend WithEvents barbtnAddString As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents batbtnAddNumeric As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barbtnDateTime As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barbtnAutoID As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents xTabIndexes As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents xTabDocTabs As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents btnDeleteTab As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAddTab As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents tlstDocTabs As DevExpress.XtraTreeList.TreeList
    Friend WithEvents tcolTabName As DevExpress.XtraTreeList.Columns.TreeListColumn
End Class
