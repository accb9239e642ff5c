Imports System.ComponentModel
Imports DevExpress.XtraEditors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCabinetHouser
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents spltFoldersMain As DevExpress.XtraEditors.SplitContainerControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.spltFoldersMain = New DevExpress.XtraEditors.SplitContainerControl()
        Me.splitFolderIdxAndNotes = New DevExpress.XtraEditors.SplitContainerControl()
        Me.SplitContainerControl2 = New DevExpress.XtraEditors.SplitContainerControl()
        CType(Me.spltFoldersMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spltFoldersMain.SuspendLayout()
        CType(Me.splitFolderIdxAndNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitFolderIdxAndNotes.SuspendLayout()
        CType(Me.SplitContainerControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl2.SuspendLayout()
        Me.SuspendLayout()
        '
        'spltFoldersMain
        '
        Me.spltFoldersMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spltFoldersMain.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.None
        Me.spltFoldersMain.Location = New System.Drawing.Point(0, 0)
        Me.spltFoldersMain.Name = "spltFoldersMain"
        Me.spltFoldersMain.Panel1.Text = "Panel1"
        Me.spltFoldersMain.Panel2.Controls.Add(Me.splitFolderIdxAndNotes)
        Me.spltFoldersMain.Panel2.Text = "Panel2"
        Me.spltFoldersMain.Size = New System.Drawing.Size(799, 223)
        Me.spltFoldersMain.SplitterPosition = 417
        Me.spltFoldersMain.TabIndex = 0
        Me.spltFoldersMain.Text = "SplitContainerControl1"
        '
        'splitFolderIdxAndNotes
        '
        Me.splitFolderIdxAndNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitFolderIdxAndNotes.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.None
        Me.splitFolderIdxAndNotes.Location = New System.Drawing.Point(0, 0)
        Me.splitFolderIdxAndNotes.Name = "splitFolderIdxAndNotes"
        Me.splitFolderIdxAndNotes.Panel1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.splitFolderIdxAndNotes.Panel1.Text = "Panel1"
        Me.splitFolderIdxAndNotes.Panel2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.splitFolderIdxAndNotes.Panel2.Text = "Panel2"
        Me.splitFolderIdxAndNotes.Size = New System.Drawing.Size(372, 219)
        Me.splitFolderIdxAndNotes.SplitterPosition = 227
        Me.splitFolderIdxAndNotes.TabIndex = 0
        Me.splitFolderIdxAndNotes.Text = "SplitContainerControl3"
        '
        'SplitContainerControl2
        '
        Me.SplitContainerControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl2.Horizontal = False
        Me.SplitContainerControl2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerControl2.Name = "SplitContainerControl2"
        Me.SplitContainerControl2.Panel1.Controls.Add(Me.spltFoldersMain)
        Me.SplitContainerControl2.Panel1.Text = "Panel1"
        Me.SplitContainerControl2.Panel2.Text = "Panel2"
        Me.SplitContainerControl2.Size = New System.Drawing.Size(803, 428)
        Me.SplitContainerControl2.SplitterPosition = 227
        Me.SplitContainerControl2.TabIndex = 4
        Me.SplitContainerControl2.Text = "SplitContainerControl2"
        '
        'frmCabinetHouser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(803, 428)
        Me.Controls.Add(Me.SplitContainerControl2)
        Me.DoubleBuffered = True
        Me.Name = "frmCabinetHouser"
        Me.Text = "frmCabinetHouser"
        CType(Me.spltFoldersMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spltFoldersMain.ResumeLayout(False)
        CType(Me.splitFolderIdxAndNotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitFolderIdxAndNotes.ResumeLayout(False)
        CType(Me.SplitContainerControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainerControl2 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents splitFolderIdxAndNotes As DevExpress.XtraEditors.SplitContainerControl
End Class
