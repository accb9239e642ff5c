<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddSubFolder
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
        Me.btnCreate = New DevExpress.XtraEditors.SimpleButton
        Me.txtNewSubFolderName = New DevExpress.XtraEditors.TextEdit
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton
        Me.chkAttachIT = New DevExpress.XtraEditors.CheckEdit
        CType(Me.txtNewSubFolderName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAttachIT.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCreate
        '
        Me.btnCreate.Location = New System.Drawing.Point(11, 74)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(278, 23)
        Me.btnCreate.TabIndex = 0
        Me.btnCreate.Text = "Create"
        '
        'txtNewSubFolderName
        '
        Me.txtNewSubFolderName.Location = New System.Drawing.Point(12, 31)
        Me.txtNewSubFolderName.Name = "txtNewSubFolderName"
        Me.txtNewSubFolderName.Size = New System.Drawing.Size(358, 20)
        Me.txtNewSubFolderName.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(12, 12)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(85, 13)
        Me.LabelControl1.TabIndex = 2
        Me.LabelControl1.Text = "Sub Folder Name:"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(295, 74)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'chkAttachIT
        '
        Me.chkAttachIT.Location = New System.Drawing.Point(9, 52)
        Me.chkAttachIT.Name = "chkAttachIT"
        Me.chkAttachIT.Properties.Caption = "Attach To:"
        Me.chkAttachIT.Size = New System.Drawing.Size(361, 19)
        Me.chkAttachIT.TabIndex = 4
        '
        'frmAddSubFolder
        '
        Me.AcceptButton = Me.btnCreate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(382, 106)
        Me.Controls.Add(Me.chkAttachIT)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.txtNewSubFolderName)
        Me.Controls.Add(Me.btnCreate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddSubFolder"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Create Sub Folder"
        CType(Me.txtNewSubFolderName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAttachIT.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCreate As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtNewSubFolderName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkAttachIT As DevExpress.XtraEditors.CheckEdit
End Class
