<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMgtUsers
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
        Me.btnAdd = New DevExpress.XtraEditors.SimpleButton
        Me.tlstUsers = New DevExpress.XtraTreeList.TreeList
        Me.tcolUserName = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.tcolDisabled = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.btnEdit = New DevExpress.XtraEditors.SimpleButton
        Me.btnDisable = New DevExpress.XtraEditors.SimpleButton
        CType(Me.tlstUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(2, 4)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(138, 23)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "Add New User"
        '
        'tlstUsers
        '
        Me.tlstUsers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tlstUsers.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.tcolUserName, Me.tcolDisabled})
        Me.tlstUsers.Location = New System.Drawing.Point(2, 33)
        Me.tlstUsers.Name = "tlstUsers"
        Me.tlstUsers.OptionsView.ShowIndicator = False
        Me.tlstUsers.OptionsView.ShowRoot = False
        Me.tlstUsers.Size = New System.Drawing.Size(547, 387)
        Me.tlstUsers.TabIndex = 3
        '
        'tcolUserName
        '
        Me.tcolUserName.Caption = "Name"
        Me.tcolUserName.FieldName = "tcolUserName"
        Me.tcolUserName.Name = "tcolUserName"
        Me.tcolUserName.OptionsColumn.AllowEdit = False
        Me.tcolUserName.OptionsColumn.AllowFocus = False
        Me.tcolUserName.OptionsColumn.AllowMove = False
        Me.tcolUserName.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.tcolUserName.OptionsColumn.ShowInCustomizationForm = False
        Me.tcolUserName.Visible = True
        Me.tcolUserName.VisibleIndex = 0
        Me.tcolUserName.Width = 369
        '
        'tcolDisabled
        '
        Me.tcolDisabled.Caption = "Disabled"
        Me.tcolDisabled.FieldName = "tcolDisabled"
        Me.tcolDisabled.Name = "tcolDisabled"
        Me.tcolDisabled.OptionsColumn.AllowEdit = False
        Me.tcolDisabled.OptionsColumn.AllowFocus = False
        Me.tcolDisabled.OptionsColumn.AllowMove = False
        Me.tcolDisabled.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.tcolDisabled.OptionsColumn.ShowInCustomizationForm = False
        Me.tcolDisabled.Visible = True
        Me.tcolDisabled.VisibleIndex = 1
        Me.tcolDisabled.Width = 104
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(146, 4)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(138, 23)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "Edit Selected User"
        '
        'btnDisable
        '
        Me.btnDisable.Location = New System.Drawing.Point(290, 4)
        Me.btnDisable.Name = "btnDisable"
        Me.btnDisable.Size = New System.Drawing.Size(189, 23)
        Me.btnDisable.TabIndex = 2
        Me.btnDisable.Text = "Enable/Disable Selected User"
        '
        'frmMgtUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 422)
        Me.Controls.Add(Me.btnDisable)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.tlstUsers)
        Me.Controls.Add(Me.btnAdd)
        Me.Name = "frmMgtUsers"
        Me.Text = "XtraForm1"
        CType(Me.tlstUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAdd As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents tlstUsers As DevExpress.XtraTreeList.TreeList
    Friend WithEvents tcolUserName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents btnEdit As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnDisable As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents tcolDisabled As DevExpress.XtraTreeList.Columns.TreeListColumn
End Class
