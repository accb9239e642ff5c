<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMgtContainers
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
        Me.tlstContainers = New DevExpress.XtraTreeList.TreeList
        Me.tcolName = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.tcolDirectory = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.btnDelete = New DevExpress.XtraEditors.SimpleButton
        Me.btnEdit = New DevExpress.XtraEditors.SimpleButton
        Me.btnAddNew = New DevExpress.XtraEditors.SimpleButton
        CType(Me.tlstContainers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlstContainers
        '
        Me.tlstContainers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tlstContainers.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.tcolName, Me.tcolDirectory})
        Me.tlstContainers.Location = New System.Drawing.Point(2, 33)
        Me.tlstContainers.Name = "tlstContainers"
        Me.tlstContainers.OptionsView.ShowIndicator = False
        Me.tlstContainers.OptionsView.ShowRoot = False
        Me.tlstContainers.Size = New System.Drawing.Size(567, 376)
        Me.tlstContainers.TabIndex = 3
        '
        'tcolName
        '
        Me.tcolName.Caption = "Name"
        Me.tcolName.FieldName = "tcolName"
        Me.tcolName.Name = "tcolName"
        Me.tcolName.OptionsColumn.AllowEdit = False
        Me.tcolName.OptionsColumn.AllowFocus = False
        Me.tcolName.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.tcolName.OptionsColumn.ShowInCustomizationForm = False
        Me.tcolName.Visible = True
        Me.tcolName.VisibleIndex = 0
        Me.tcolName.Width = 110
        '
        'tcolDirectory
        '
        Me.tcolDirectory.Caption = "Directory"
        Me.tcolDirectory.FieldName = "tcolDirectory"
        Me.tcolDirectory.Name = "tcolDirectory"
        Me.tcolDirectory.OptionsColumn.AllowEdit = False
        Me.tcolDirectory.OptionsColumn.AllowFocus = False
        Me.tcolDirectory.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.tcolDirectory.OptionsColumn.ShowInCustomizationForm = False
        Me.tcolDirectory.Visible = True
        Me.tcolDirectory.VisibleIndex = 1
        Me.tcolDirectory.Width = 235
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(290, 4)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(138, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.Visible = False
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(146, 4)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(138, 23)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "Edit"
        '
        'btnAddNew
        '
        Me.btnAddNew.Location = New System.Drawing.Point(2, 4)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(138, 23)
        Me.btnAddNew.TabIndex = 0
        Me.btnAddNew.Text = "Add"
        '
        'frmMgtContainers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(572, 411)
        Me.Controls.Add(Me.tlstContainers)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnAddNew)
        Me.Name = "frmMgtContainers"
        CType(Me.tlstContainers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlstContainers As DevExpress.XtraTreeList.TreeList
    Friend WithEvents tcolName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tcolDirectory As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents btnDelete As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnEdit As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAddNew As DevExpress.XtraEditors.SimpleButton
End Class
