<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClientRegister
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
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl
        Me.btnCopyGeneeratedCodeToClipboard = New DevExpress.XtraEditors.SimpleButton
        Me.btnGenerateNewCode = New DevExpress.XtraEditors.SimpleButton
        Me.txtGeneratedCode = New DevExpress.XtraEditors.MemoEdit
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl
        Me.btnRegister = New DevExpress.XtraEditors.SimpleButton
        Me.txtRegisterKey = New DevExpress.XtraEditors.MemoEdit
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.txtGeneratedCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.txtRegisterKey.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.LabelControl4)
        Me.GroupControl1.Controls.Add(Me.btnCopyGeneeratedCodeToClipboard)
        Me.GroupControl1.Controls.Add(Me.btnGenerateNewCode)
        Me.GroupControl1.Controls.Add(Me.txtGeneratedCode)
        Me.GroupControl1.Controls.Add(Me.LabelControl2)
        Me.GroupControl1.Location = New System.Drawing.Point(9, 3)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(581, 285)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "Generate Registration Code:"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(43, 191)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(430, 26)
        Me.LabelControl4.TabIndex = 7
        Me.LabelControl4.Text = "Please generate your new registration code and send it to registration@softvendor" & _
            ".example." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Pleas" & _
            "e allow one business day to receive your activation key."
        '
        'btnCopyGeneeratedCodeToClipboard
        '
        Me.btnCopyGeneeratedCodeToClipboard.Location = New System.Drawing.Point(213, 223)
        Me.btnCopyGeneeratedCodeToClipboard.Name = "btnCopyGeneeratedCodeToClipboard"
        Me.btnCopyGeneeratedCodeToClipboard.Size = New System.Drawing.Size(166, 23)
        Me.btnCopyGeneeratedCodeToClipboard.TabIndex = 6
        Me.btnCopyGeneeratedCodeToClipboard.Text = "Copy New Code To Clipboard"
        '
        'btnGenerateNewCode
        '
        Me.btnGenerateNewCode.Location = New System.Drawing.Point(41, 223)
        Me.btnGenerateNewCode.Name = "btnGenerateNewCode"
        Me.btnGenerateNewCode.Size = New System.Drawing.Size(166, 23)
        Me.btnGenerateNewCode.TabIndex = 5
        Me.btnGenerateNewCode.Text = "Generate New Code"
        '
        'txtGeneratedCode
        '
        Me.txtGeneratedCode.Location = New System.Drawing.Point(43, 23)
        Me.txtGeneratedCode.Name = "txtGeneratedCode"
        Me.txtGeneratedCode.Size = New System.Drawing.Size(533, 162)
        Me.txtGeneratedCode.TabIndex = 3
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(8, 26)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(29, 13)
        Me.LabelControl2.TabIndex = 1
        Me.LabelControl2.Text = "Code:"
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.btnRegister)
        Me.GroupControl2.Controls.Add(Me.txtRegisterKey)
        Me.GroupControl2.Controls.Add(Me.LabelControl3)
        Me.GroupControl2.Location = New System.Drawing.Point(9, 3)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(578, 282)
        Me.GroupControl2.TabIndex = 6
        Me.GroupControl2.Text = "Activate New Registration Key:"
        '
        'btnRegister
        '
        Me.btnRegister.Location = New System.Drawing.Point(452, 254)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(121, 23)
        Me.btnRegister.TabIndex = 5
        Me.btnRegister.Text = "Register"
        '
        'txtRegisterKey
        '
        Me.txtRegisterKey.Location = New System.Drawing.Point(43, 26)
        Me.txtRegisterKey.Name = "txtRegisterKey"
        Me.txtRegisterKey.Size = New System.Drawing.Size(530, 222)
        Me.txtRegisterKey.TabIndex = 3
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(8, 29)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(22, 13)
        Me.LabelControl3.TabIndex = 1
        Me.LabelControl3.Text = "Key:"
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(602, 322)
        Me.XtraTabControl1.TabIndex = 7
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.GroupControl1)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(593, 291)
        Me.XtraTabPage1.Text = "Generate Code"
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.GroupControl2)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(593, 291)
        Me.XtraTabPage2.Text = "    Register Key    "
        '
        'frmClientRegister
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(602, 322)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmClientRegister"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Filer Express Registration"
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.txtGeneratedCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.txtRegisterKey.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.XtraTabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtGeneratedCode As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnGenerateNewCode As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents btnRegister As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtRegisterKey As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents btnCopyGeneeratedCodeToClipboard As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
End Class
