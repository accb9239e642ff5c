<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenericAddEdit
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
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.txtUserInput = New DevExpress.XtraEditors.TextEdit()
        Me.lblDescription = New DevExpress.XtraEditors.LabelControl()
        Me.txtPick = New DevExpress.XtraEditors.TextEdit()
        Me.lblDescription2 = New DevExpress.XtraEditors.LabelControl()
        Me.btnPick = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.txtUserInput.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPick.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(392, 89)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(12, 89)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(374, 23)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "Create-Edit"
        '
        'txtUserInput
        '
        Me.txtUserInput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserInput.Location = New System.Drawing.Point(12, 25)
        Me.txtUserInput.Name = "txtUserInput"
        Me.txtUserInput.Size = New System.Drawing.Size(432, 20)
        Me.txtUserInput.TabIndex = 0
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(12, 11)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(41, 13)
        Me.lblDescription.TabIndex = 10
        Me.lblDescription.Text = "Add/Edit"
        '
        'txtPick
        '
        Me.txtPick.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPick.Location = New System.Drawing.Point(13, 64)
        Me.txtPick.Name = "txtPick"
        Me.txtPick.Size = New System.Drawing.Size(373, 20)
        Me.txtPick.TabIndex = 1
        '
        'lblDescription2
        '
        Me.lblDescription2.Location = New System.Drawing.Point(13, 50)
        Me.lblDescription2.Name = "lblDescription2"
        Me.lblDescription2.Size = New System.Drawing.Size(41, 13)
        Me.lblDescription2.TabIndex = 14
        Me.lblDescription2.Text = "Add/Edit"
        '
        'btnPick
        '
        Me.btnPick.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPick.Location = New System.Drawing.Point(392, 63)
        Me.btnPick.Name = "btnPick"
        Me.btnPick.Size = New System.Drawing.Size(52, 23)
        Me.btnPick.TabIndex = 2
        Me.btnPick.Text = "Pick"
        '
        'frmGenericAddEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(457, 121)
        Me.Controls.Add(Me.btnPick)
        Me.Controls.Add(Me.txtPick)
        Me.Controls.Add(Me.lblDescription2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.txtUserInput)
        Me.Controls.Add(Me.lblDescription)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmGenericAddEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmGenericAddEdit"
        CType(Me.txtUserInput.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPick.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtUserInput As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblDescription As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtPick As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblDescription2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnPick As DevExpress.XtraEditors.SimpleButton
End Class
