<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMgtCabinets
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
        Me.tlstCabinets = New DevExpress.XtraTreeList.TreeList()
        Me.tcolCabinet = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.tcolContainer = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.btnNewCabinet = New DevExpress.XtraEditors.SimpleButton()
        Me.btnEditCabinet = New DevExpress.XtraEditors.SimpleButton()
        Me.btnDeleteCabinet = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.tlstCabinets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlstCabinets
        '
        Me.tlstCabinets.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tlstCabinets.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.tcolCabinet, Me.tcolContainer})
        Me.tlstCabinets.Location = New System.Drawing.Point(2, 33)
        Me.tlstCabinets.Name = "tlstCabinets"
        Me.tlstCabinets.OptionsView.ShowIndicator = False
        Me.tlstCabinets.OptionsView.ShowRoot = False
        Me.tlstCabinets.Size = New System.Drawing.Size(580, 379)
        Me.tlstCabinets.TabIndex = 0
        '
        'tcolCabinet
        '
        Me.tcolCabinet.Caption = "Cabinet Name"
        Me.tcolCabinet.FieldName = "tcolCabinet"
        Me.tcolCabinet.Name = "tcolCabinet"
        Me.tcolCabinet.OptionsColumn.AllowEdit = False
        Me.tcolCabinet.OptionsColumn.AllowFocus = False
        Me.tcolCabinet.OptionsColumn.AllowMove = False
        Me.tcolCabinet.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.tcolCabinet.OptionsColumn.ShowInCustomizationForm = False
        Me.tcolCabinet.Visible = True
        Me.tcolCabinet.VisibleIndex = 0
        '
        'tcolContainer
        '
        Me.tcolContainer.Caption = "Container Name"
        Me.tcolContainer.FieldName = "tcolContainer"
        Me.tcolContainer.Name = "tcolContainer"
        Me.tcolContainer.OptionsColumn.AllowEdit = False
        Me.tcolContainer.OptionsColumn.AllowFocus = False
        Me.tcolContainer.OptionsColumn.AllowMove = False
        Me.tcolContainer.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.tcolContainer.OptionsColumn.ShowInCustomizationForm = False
        Me.tcolContainer.Visible = True
        Me.tcolContainer.VisibleIndex = 1
        '
        'btnNewCabinet
        '
        Me.btnNewCabinet.Location = New System.Drawing.Point(2, 4)
        Me.btnNewCabinet.Name = "btnNewCabinet"
        Me.btnNewCabinet.Size = New System.Drawing.Size(138, 23)
        Me.btnNewCabinet.TabIndex = 1
        Me.btnNewCabinet.Text = "Create New Cabinet"
        '
        'btnEditCabinet
        '
        Me.btnEditCabinet.Location = New System.Drawing.Point(146, 4)
        Me.btnEditCabinet.Name = "btnEditCabinet"
        Me.btnEditCabinet.Size = New System.Drawing.Size(138, 23)
        Me.btnEditCabinet.TabIndex = 2
        Me.btnEditCabinet.Text = "Edit Selected Cabinet"
        '
        'btnDeleteCabinet
        '
        Me.btnDeleteCabinet.Location = New System.Drawing.Point(290, 4)
        Me.btnDeleteCabinet.Name = "btnDeleteCabinet"
        Me.btnDeleteCabinet.Size = New System.Drawing.Size(138, 23)
        Me.btnDeleteCabinet.TabIndex = 3
        Me.btnDeleteCabinet.Text = "Delete Selected Cabinet"
        '
        'frmMgtCabinets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 414)
        Me.Controls.Add(Me.btnDeleteCabinet)
        Me.Controls.Add(Me.btnEditCabinet)
        Me.Controls.Add(Me.btnNewCabinet)
        Me.Controls.Add(Me.tlstCabinets)
        Me.Name = "frmMgtCabinets"
        Me.Text = "frmMgtCabinets"
        CType(Me.tlstCabinets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlstCabinets As DevExpress.XtraTreeList.TreeList
    Friend WithEvents tcolCabinet As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tcolContainer As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents btnNewCabinet As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnEditCabinet As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnDeleteCabinet As DevExpress.XtraEditors.SimpleButton
End Class
