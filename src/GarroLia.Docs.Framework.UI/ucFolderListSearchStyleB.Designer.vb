<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFolderListSearchStyleB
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
        Me.txtSearchValue = New DevExpress.XtraEditors.TextEdit
        Me.btnFolderSearch = New DevExpress.XtraEditors.SimpleButton
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.lupIndexList = New DevExpress.XtraEditors.LookUpEdit
        CType(Me.txtSearchValue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lupIndexList.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtSearchValue
        '
        Me.txtSearchValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchValue.Location = New System.Drawing.Point(89, 4)
        Me.txtSearchValue.Name = "txtSearchValue"
        Me.txtSearchValue.Size = New System.Drawing.Size(257, 20)
        Me.txtSearchValue.TabIndex = 20
        '
        'btnFolderSearch
        '
        Me.btnFolderSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFolderSearch.Image = My.Resources.Resources.search
        Me.btnFolderSearch.Location = New System.Drawing.Point(352, 3)
        Me.btnFolderSearch.Name = "btnFolderSearch"
        Me.btnFolderSearch.Size = New System.Drawing.Size(70, 21)
        Me.btnFolderSearch.TabIndex = 19
        Me.btnFolderSearch.Text = "Clear"
        '
        'LabelControl3
        '
        Me.LabelControl3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelControl3.Location = New System.Drawing.Point(2, 28)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(85, 13)
        Me.LabelControl3.TabIndex = 18
        Me.LabelControl3.Text = "Search On Index:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelControl1.Location = New System.Drawing.Point(31, 7)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl1.TabIndex = 17
        Me.LabelControl1.Text = "Search For:"
        '
        'lupIndexList
        '
        Me.lupIndexList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lupIndexList.Location = New System.Drawing.Point(89, 25)
        Me.lupIndexList.Name = "lupIndexList"
        Me.lupIndexList.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lupIndexList.Size = New System.Drawing.Size(333, 20)
        Me.lupIndexList.TabIndex = 16
        '
        'ucFolderListSearchStyleB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtSearchValue)
        Me.Controls.Add(Me.btnFolderSearch)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.lupIndexList)
        Me.Name = "ucFolderListSearchStyleB"
        Me.Size = New System.Drawing.Size(425, 46)
        CType(Me.txtSearchValue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lupIndexList.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSearchValue As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnFolderSearch As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lupIndexList As DevExpress.XtraEditors.LookUpEdit

End Class
