<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocumentImport))
        Me.tlstItems = New DevExpress.XtraTreeList.TreeList()
        Me.tcolName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.tcolFileName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.btnImport = New DevExpress.XtraEditors.SimpleButton()
        Me.chkDeleteSourceDocs = New DevExpress.XtraEditors.CheckEdit()
        Me.btnBrowse = New DevExpress.XtraEditors.SimpleButton()
        Me.chkAttachTo = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.tlstItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDeleteSourceDocs.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAttachTo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlstItems
        '
        Me.tlstItems.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tlstItems.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.tcolName, Me.tcolFileName})
        Me.tlstItems.Location = New System.Drawing.Point(12, 12)
        Me.tlstItems.Name = "tlstItems"
        Me.tlstItems.OptionsView.ShowIndicator = False
        Me.tlstItems.OptionsView.ShowRoot = False
        Me.tlstItems.Size = New System.Drawing.Size(688, 222)
        Me.tlstItems.TabIndex = 0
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
        Me.tcolName.OptionsColumn.ReadOnly = True
        Me.tcolName.OptionsColumn.ShowInCustomizationForm = False
        Me.tcolName.Visible = True
        Me.tcolName.VisibleIndex = 0
        Me.tcolName.Width = 397
        '
        'tcolFileName
        '
        Me.tcolFileName.Caption = "Import Name"
        Me.tcolFileName.FieldName = "tcolFileName"
        Me.tcolFileName.Name = "tcolFileName"
        Me.tcolFileName.Visible = True
        Me.tcolFileName.VisibleIndex = 1
        Me.tcolFileName.Width = 256
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.Image = My.Resources.Resources.Drive_in
        Me.btnImport.Location = New System.Drawing.Point(625, 240)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 0
        Me.btnImport.Text = "Import"
        '
        'chkDeleteSourceDocs
        '
        Me.chkDeleteSourceDocs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDeleteSourceDocs.Location = New System.Drawing.Point(461, 242)
        Me.chkDeleteSourceDocs.Name = "chkDeleteSourceDocs"
        Me.chkDeleteSourceDocs.Properties.Caption = "Delete Source Documents"
        Me.chkDeleteSourceDocs.Size = New System.Drawing.Size(158, 19)
        Me.chkDeleteSourceDocs.TabIndex = 1
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.Image = My.Resources.Resources.Drive_Find
        Me.btnBrowse.Location = New System.Drawing.Point(12, 240)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.Text = "Browse"
        '
        'chkAttachTo
        '
        Me.chkAttachTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAttachTo.Location = New System.Drawing.Point(121, 242)
        Me.chkAttachTo.Name = "chkAttachTo"
        Me.chkAttachTo.Properties.Caption = "Attach Document/Folder"
        Me.chkAttachTo.Size = New System.Drawing.Size(334, 19)
        Me.chkAttachTo.TabIndex = 3
        '
        'frmDocumentImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(712, 278)
        Me.Controls.Add(Me.chkAttachTo)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.chkDeleteSourceDocs)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.tlstItems)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(412, 305)
        Me.Name = "frmDocumentImport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Document Import"
        CType(Me.tlstItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDeleteSourceDocs.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAttachTo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlstItems As DevExpress.XtraTreeList.TreeList
    Friend WithEvents tcolName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents btnImport As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkDeleteSourceDocs As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents btnBrowse As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents tcolFileName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents chkAttachTo As DevExpress.XtraEditors.CheckEdit
End Class
