<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFolderIndexes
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
        Me.tlstIndexes = New DevExpress.XtraTreeList.TreeList()
        Me.tcolName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.tcolValue = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.barbtnEditIndexes = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.tlstIndexes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlstIndexes
        '
        Me.tlstIndexes.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.tcolName, Me.tcolValue})
        Me.tlstIndexes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlstIndexes.Location = New System.Drawing.Point(0, 26)
        Me.tlstIndexes.Name = "tlstIndexes"
        Me.tlstIndexes.OptionsView.ShowIndicator = False
        Me.tlstIndexes.OptionsView.ShowRoot = False
        Me.tlstIndexes.RowHeight = 20
        Me.tlstIndexes.Size = New System.Drawing.Size(217, 267)
        Me.tlstIndexes.TabIndex = 0
        '
        'tcolName
        '
        Me.tcolName.Caption = "Name"
        Me.tcolName.FieldName = "tcolName"
        Me.tcolName.Name = "tcolName"
        Me.tcolName.OptionsColumn.AllowEdit = False
        Me.tcolName.OptionsColumn.AllowFocus = False
        Me.tcolName.OptionsColumn.AllowMove = False
        Me.tcolName.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.tcolName.OptionsColumn.AllowSort = False
        Me.tcolName.OptionsColumn.ReadOnly = True
        Me.tcolName.OptionsColumn.ShowInCustomizationForm = False
        Me.tcolName.Visible = True
        Me.tcolName.VisibleIndex = 0
        '
        'tcolValue
        '
        Me.tcolValue.Caption = "Value"
        Me.tcolValue.FieldName = "tcolValue"
        Me.tcolValue.Name = "tcolValue"
        Me.tcolValue.OptionsColumn.AllowEdit = False
        Me.tcolValue.OptionsColumn.AllowFocus = False
        Me.tcolValue.OptionsColumn.AllowMove = False
        Me.tcolValue.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.tcolValue.OptionsColumn.AllowSort = False
        Me.tcolValue.OptionsColumn.ReadOnly = True
        Me.tcolValue.OptionsColumn.ShowInCustomizationForm = False
        Me.tcolValue.Visible = True
        Me.tcolValue.VisibleIndex = 1
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barbtnEditIndexes, Me.BarButtonItem2})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 2
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.barbtnEditIndexes, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableClose = True
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'barbtnEditIndexes
        '
        Me.barbtnEditIndexes.Caption = "Edit Index Values"
        Me.barbtnEditIndexes.Glyph = My.Resources.Resources.folder_edit
        Me.barbtnEditIndexes.Id = 0
        Me.barbtnEditIndexes.Name = "barbtnEditIndexes"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(217, 26)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 293)
        Me.barDockControlBottom.Size = New System.Drawing.Size(217, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 26)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 267)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(217, 26)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 267)
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "Copy Selected"
        Me.BarButtonItem2.Id = 1
        Me.BarButtonItem2.Name = "BarButtonItem2"
        Me.BarButtonItem2.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'ucFolderIndexes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlstIndexes)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "ucFolderIndexes"
        Me.Size = New System.Drawing.Size(217, 293)
        CType(Me.tlstIndexes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlstIndexes As DevExpress.XtraTreeList.TreeList
    Friend WithEvents tcolName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tcolValue As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents barbtnEditIndexes As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl

End Class
