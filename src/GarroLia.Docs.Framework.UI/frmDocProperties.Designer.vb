<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocProperties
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
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.lblSize = New DevExpress.XtraEditors.LabelControl
        Me.btnClose = New DevExpress.XtraEditors.SimpleButton
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl
        Me.lblName = New DevExpress.XtraEditors.LabelControl
        Me.lblCreatedOn = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl
        Me.lblModifiedOn = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl
        Me.lblAccessedOn = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(36, 39)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Size:"
        '
        'lblSize
        '
        Me.lblSize.Location = New System.Drawing.Point(65, 39)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(29, 13)
        Me.lblSize.TabIndex = 1
        Me.lblSize.Text = "lblSize"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(143, 148)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(28, 12)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(31, 13)
        Me.LabelControl3.TabIndex = 3
        Me.LabelControl3.Text = "Name:"
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(65, 12)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(37, 13)
        Me.lblName.TabIndex = 4
        Me.lblName.Text = "lblName"
        '
        'lblCreatedOn
        '
        Me.lblCreatedOn.Location = New System.Drawing.Point(65, 66)
        Me.lblCreatedOn.Name = "lblCreatedOn"
        Me.lblCreatedOn.Size = New System.Drawing.Size(63, 13)
        Me.lblCreatedOn.TabIndex = 6
        Me.lblCreatedOn.Text = "lblCreatedOn"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(16, 66)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(43, 13)
        Me.LabelControl4.TabIndex = 5
        Me.LabelControl4.Text = "Created:"
        '
        'lblModifiedOn
        '
        Me.lblModifiedOn.Location = New System.Drawing.Point(65, 93)
        Me.lblModifiedOn.Name = "lblModifiedOn"
        Me.lblModifiedOn.Size = New System.Drawing.Size(64, 13)
        Me.lblModifiedOn.TabIndex = 10
        Me.lblModifiedOn.Text = "lblModifiedOn"
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(15, 93)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(44, 13)
        Me.LabelControl8.TabIndex = 9
        Me.LabelControl8.Text = "Modified:"
        '
        'lblAccessedOn
        '
        Me.lblAccessedOn.Location = New System.Drawing.Point(65, 120)
        Me.lblAccessedOn.Name = "lblAccessedOn"
        Me.lblAccessedOn.Size = New System.Drawing.Size(69, 13)
        Me.lblAccessedOn.TabIndex = 8
        Me.lblAccessedOn.Text = "lblAccessedOn"
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(10, 120)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(49, 13)
        Me.LabelControl10.TabIndex = 7
        Me.LabelControl10.Text = "Accessed:"
        '
        'frmDocProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 180)
        Me.Controls.Add(Me.lblModifiedOn)
        Me.Controls.Add(Me.LabelControl8)
        Me.Controls.Add(Me.lblAccessedOn)
        Me.Controls.Add(Me.LabelControl10)
        Me.Controls.Add(Me.lblCreatedOn)
        Me.Controls.Add(Me.LabelControl4)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblSize)
        Me.Controls.Add(Me.LabelControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmDocProperties"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Properties"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSize As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblName As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCreatedOn As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblModifiedOn As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAccessedOn As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
End Class
