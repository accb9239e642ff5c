<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportFolders
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.txtSourceFilePath = New DevExpress.XtraEditors.TextEdit
        Me.btnProcess = New DevExpress.XtraEditors.SimpleButton
        Me.chkFirstRowIsHeader = New DevExpress.XtraEditors.CheckEdit
        Me.lupCabients = New DevExpress.XtraEditors.LookUpEdit
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList
        Me.TreeListColumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.TreeListColumn2 = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.replupIndexes = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
        Me.btnImport = New DevExpress.XtraEditors.SimpleButton
        CType(Me.txtSourceFilePath.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFirstRowIsHeader.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lupCabients.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.replupIndexes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtSourceFilePath
        '
        Me.txtSourceFilePath.EditValue = "C:\Users\User\Desktop\Export.csv"
        Me.txtSourceFilePath.Location = New System.Drawing.Point(14, 80)
        Me.txtSourceFilePath.Name = "txtSourceFilePath"
        Me.txtSourceFilePath.Size = New System.Drawing.Size(460, 20)
        Me.txtSourceFilePath.TabIndex = 0
        '
        'btnProcess
        '
        Me.btnProcess.Location = New System.Drawing.Point(16, 299)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(116, 23)
        Me.btnProcess.TabIndex = 1
        Me.btnProcess.Text = "Process First Row"
        '
        'chkFirstRowIsHeader
        '
        Me.chkFirstRowIsHeader.Location = New System.Drawing.Point(14, 55)
        Me.chkFirstRowIsHeader.Name = "chkFirstRowIsHeader"
        Me.chkFirstRowIsHeader.Properties.Caption = "First Row Is Header"
        Me.chkFirstRowIsHeader.Size = New System.Drawing.Size(167, 19)
        Me.chkFirstRowIsHeader.TabIndex = 2
        '
        'lupCabients
        '
        Me.lupCabients.Location = New System.Drawing.Point(14, 21)
        Me.lupCabients.Name = "lupCabients"
        Me.lupCabients.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lupCabients.Properties.NullText = "[Pick Cabinet]"
        Me.lupCabients.Size = New System.Drawing.Size(184, 20)
        Me.lupCabients.TabIndex = 3
        '
        'TreeList1
        '
        Me.TreeList1.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TreeListColumn1, Me.TreeListColumn2})
        Me.TreeList1.Location = New System.Drawing.Point(16, 106)
        Me.TreeList1.Name = "TreeList1"
        Me.TreeList1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.replupIndexes})
        Me.TreeList1.Size = New System.Drawing.Size(458, 187)
        Me.TreeList1.TabIndex = 4
        '
        'TreeListColumn1
        '
        Me.TreeListColumn1.Caption = "CSV Value"
        Me.TreeListColumn1.FieldName = "tcolCSVValue"
        Me.TreeListColumn1.Name = "TreeListColumn1"
        Me.TreeListColumn1.Visible = True
        Me.TreeListColumn1.VisibleIndex = 0
        '
        'TreeListColumn2
        '
        Me.TreeListColumn2.Caption = "Filer Express Index"
        Me.TreeListColumn2.ColumnEdit = Me.replupIndexes
        Me.TreeListColumn2.FieldName = "tcolFilerExpressIndex"
        Me.TreeListColumn2.Name = "TreeListColumn2"
        Me.TreeListColumn2.Visible = True
        Me.TreeListColumn2.VisibleIndex = 1
        '
        'replupIndexes
        '
        Me.replupIndexes.AutoHeight = False
        Me.replupIndexes.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.replupIndexes.Name = "replupIndexes"
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(16, 363)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(116, 23)
        Me.btnImport.TabIndex = 5
        Me.btnImport.Text = "Import"
        '
        'frmImportFolders
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 406)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.TreeList1)
        Me.Controls.Add(Me.lupCabients)
        Me.Controls.Add(Me.chkFirstRowIsHeader)
        Me.Controls.Add(Me.btnProcess)
        Me.Controls.Add(Me.txtSourceFilePath)
        Me.Name = "frmImportFolders"
        Me.Text = "frmImportFolders"
        CType(Me.txtSourceFilePath.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFirstRowIsHeader.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lupCabients.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.replupIndexes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSourceFilePath As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnProcess As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkFirstRowIsHeader As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lupCabients As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents replupIndexes As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents TreeListColumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn2 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents btnImport As DevExpress.XtraEditors.SimpleButton
End Class
