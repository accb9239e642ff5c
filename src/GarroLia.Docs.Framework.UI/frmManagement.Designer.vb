<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManagement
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
        Me.pnlMain = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.btnAudit = New DevExpress.XtraEditors.SimpleButton()
        Me.btnActiveUsers = New DevExpress.XtraEditors.SimpleButton()
        Me.btnUsers = New DevExpress.XtraEditors.SimpleButton()
        Me.btnCabinets = New DevExpress.XtraEditors.SimpleButton()
        Me.btnContainers = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMain.Controls.Add(Me.LabelControl1)
        Me.pnlMain.Location = New System.Drawing.Point(112, 5)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(427, 346)
        Me.pnlMain.TabIndex = 1
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(22, 21)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(211, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Please select an item on the left to manage."
        '
        'btnAudit
        '
        Me.btnAudit.Image = Global.GarroLia.Docs.Framework.UI.My.Resources.Resources.Edit
        Me.btnAudit.Location = New System.Drawing.Point(5, 121)
        Me.btnAudit.Name = "btnAudit"
        Me.btnAudit.Size = New System.Drawing.Size(101, 23)
        Me.btnAudit.TabIndex = 5
        Me.btnAudit.Text = "Audit"
        Me.btnAudit.Visible = False
        '
        'btnActiveUsers
        '
        Me.btnActiveUsers.Image = Global.GarroLia.Docs.Framework.UI.My.Resources.Resources.Reply_All_1
        Me.btnActiveUsers.Location = New System.Drawing.Point(5, 92)
        Me.btnActiveUsers.Name = "btnActiveUsers"
        Me.btnActiveUsers.Size = New System.Drawing.Size(101, 23)
        Me.btnActiveUsers.TabIndex = 4
        Me.btnActiveUsers.Text = "Active Users"
        '
        'btnUsers
        '
        Me.btnUsers.Image = Global.GarroLia.Docs.Framework.UI.My.Resources.Resources.Users
        Me.btnUsers.Location = New System.Drawing.Point(5, 63)
        Me.btnUsers.Name = "btnUsers"
        Me.btnUsers.Size = New System.Drawing.Size(101, 23)
        Me.btnUsers.TabIndex = 3
        Me.btnUsers.Text = "Users"
        '
        'btnCabinets
        '
        Me.btnCabinets.Image = Global.GarroLia.Docs.Framework.UI.My.Resources.Resources.Database_Green_h
        Me.btnCabinets.Location = New System.Drawing.Point(5, 34)
        Me.btnCabinets.Name = "btnCabinets"
        Me.btnCabinets.Size = New System.Drawing.Size(101, 23)
        Me.btnCabinets.TabIndex = 2
        Me.btnCabinets.Text = "Cabinets"
        '
        'btnContainers
        '
        Me.btnContainers.Image = Global.GarroLia.Docs.Framework.UI.My.Resources.Resources.Databases_h
        Me.btnContainers.Location = New System.Drawing.Point(5, 5)
        Me.btnContainers.Name = "btnContainers"
        Me.btnContainers.Size = New System.Drawing.Size(101, 23)
        Me.btnContainers.TabIndex = 0
        Me.btnContainers.Text = "Containers"
        '
        'frmManagement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(539, 351)
        Me.Controls.Add(Me.btnAudit)
        Me.Controls.Add(Me.btnActiveUsers)
        Me.Controls.Add(Me.btnUsers)
        Me.Controls.Add(Me.btnCabinets)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.btnContainers)
        Me.Name = "frmManagement"
        Me.Text = "Management"
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnContainers As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents pnlMain As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnCabinets As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnUsers As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnActiveUsers As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnAudit As DevExpress.XtraEditors.SimpleButton
End Class
