<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFolderListSearchStyleA
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.btnFolderSearch = New DevExpress.XtraEditors.SimpleButton
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList
        Me.tcolCondition = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.repcmbConditions = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        Me.tcolIndex = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.replupIndexes = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Me.tcolConditionValue = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.btnAdd = New DevExpress.XtraEditors.SimpleButton
        Me.btnDelete = New DevExpress.XtraEditors.SimpleButton
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl
        Me.lupDisplayIdx = New DevExpress.XtraEditors.LookUpEdit
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repcmbConditions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.replupIndexes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lupDisplayIdx.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnFolderSearch
        '
        Me.btnFolderSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFolderSearch.Image = My.Resources.Resources.search
        Me.btnFolderSearch.Location = New System.Drawing.Point(352, 76)
        Me.btnFolderSearch.Name = "btnFolderSearch"
        Me.btnFolderSearch.Size = New System.Drawing.Size(70, 21)
        Me.btnFolderSearch.TabIndex = 14
        Me.btnFolderSearch.Text = "Search"
        '
        'TreeList1
        '
        Me.TreeList1.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.tcolCondition, Me.tcolIndex, Me.tcolConditionValue})
        Me.TreeList1.Location = New System.Drawing.Point(3, 3)
        Me.TreeList1.Name = "TreeList1"
        Me.TreeList1.OptionsView.ShowColumns = False
        Me.TreeList1.OptionsView.ShowIndicator = False
        Me.TreeList1.OptionsView.ShowRoot = False
        Me.TreeList1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.replupIndexes, Me.repcmbConditions})
        Me.TreeList1.Size = New System.Drawing.Size(419, 72)
        Me.TreeList1.TabIndex = 16
        '
        'tcolCondition
        '
        Me.tcolCondition.Caption = "tcolCondition"
        Me.tcolCondition.ColumnEdit = Me.repcmbConditions
        Me.tcolCondition.FieldName = "tcolCondition"
        Me.tcolCondition.Name = "tcolCondition"
        Me.tcolCondition.Visible = True
        Me.tcolCondition.VisibleIndex = 0
        '
        'repcmbConditions
        '
        Me.repcmbConditions.AutoHeight = False
        Me.repcmbConditions.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.DropDown)})
        Me.repcmbConditions.Items.AddRange(New Object() {"And", "Or"})
        Me.repcmbConditions.Name = "repcmbConditions"
        Me.repcmbConditions.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'tcolIndex
        '
        Me.tcolIndex.Caption = "tcolIndex"
        Me.tcolIndex.ColumnEdit = Me.replupIndexes
        Me.tcolIndex.FieldName = "tcolIndex"
        Me.tcolIndex.Name = "tcolIndex"
        Me.tcolIndex.Visible = True
        Me.tcolIndex.VisibleIndex = 1
        '
        'replupIndexes
        '
        Me.replupIndexes.AutoHeight = False
        Me.replupIndexes.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.DropDown)})
        Me.replupIndexes.Name = "replupIndexes"
        '
        'tcolConditionValue
        '
        Me.tcolConditionValue.Caption = "tcolConditionValue"
        Me.tcolConditionValue.FieldName = "tcolConditionValue"
        Me.tcolConditionValue.Name = "tcolConditionValue"
        Me.tcolConditionValue.Visible = True
        Me.tcolConditionValue.VisibleIndex = 2
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Image = My.Resources.Resources.search
        Me.btnAdd.Location = New System.Drawing.Point(184, 76)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(70, 21)
        Me.btnAdd.TabIndex = 17
        Me.btnAdd.Text = "Add"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Image = My.Resources.Resources.search
        Me.btnDelete.Location = New System.Drawing.Point(260, 76)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(70, 21)
        Me.btnDelete.TabIndex = 18
        Me.btnDelete.Text = "Delete"
        '
        'LabelControl3
        '
        Me.LabelControl3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelControl3.Location = New System.Drawing.Point(5, 80)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(69, 13)
        Me.LabelControl3.TabIndex = 20
        Me.LabelControl3.Text = "Display Index:"
        '
        'lupDisplayIdx
        '
        Me.lupDisplayIdx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lupDisplayIdx.Location = New System.Drawing.Point(80, 77)
        Me.lupDisplayIdx.Name = "lupDisplayIdx"
        Me.lupDisplayIdx.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.DropDown)})
        Me.lupDisplayIdx.Size = New System.Drawing.Size(98, 20)
        Me.lupDisplayIdx.TabIndex = 19
        '
        'ucFolderListSearchStyleA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.lupDisplayIdx)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.TreeList1)
        Me.Controls.Add(Me.btnFolderSearch)
        Me.Name = "ucFolderListSearchStyleA"
        Me.Size = New System.Drawing.Size(425, 100)
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repcmbConditions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.replupIndexes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lupDisplayIdx.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnFolderSearch As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents tcolCondition As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tcolConditionValue As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents repcmbConditions As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents tcolIndex As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents replupIndexes As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents btnAdd As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnDelete As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lupDisplayIdx As DevExpress.XtraEditors.LookUpEdit

End Class
