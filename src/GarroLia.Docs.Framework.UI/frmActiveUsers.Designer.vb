<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActiveUsers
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
        Me.TreeList1 = New DevExpress.XtraTreeList.TreeList
        Me.tcolUniqueID = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.tcolUserName = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.tcolComputerIP = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.tcolComputerName = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.tcolTimeStamp = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeList1
        '
        Me.TreeList1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeList1.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.tcolUniqueID, Me.tcolUserName, Me.tcolComputerIP, Me.tcolComputerName, Me.tcolTimeStamp})
        Me.TreeList1.Location = New System.Drawing.Point(12, 12)
        Me.TreeList1.Name = "TreeList1"
        Me.TreeList1.OptionsView.ShowIndicator = False
        Me.TreeList1.OptionsView.ShowRoot = False
        Me.TreeList1.Size = New System.Drawing.Size(703, 250)
        Me.TreeList1.TabIndex = 0
        '
        'tcolUniqueID
        '
        Me.tcolUniqueID.Caption = "UniqueID"
        Me.tcolUniqueID.FieldName = "tcolUniqueID"
        Me.tcolUniqueID.Name = "tcolUniqueID"
        Me.tcolUniqueID.OptionsColumn.AllowEdit = False
        Me.tcolUniqueID.OptionsColumn.AllowFocus = False
        Me.tcolUniqueID.OptionsColumn.AllowMove = False
        Me.tcolUniqueID.Visible = True
        Me.tcolUniqueID.VisibleIndex = 0
        '
        'tcolUserName
        '
        Me.tcolUserName.Caption = "UserName"
        Me.tcolUserName.FieldName = "tcolUserName"
        Me.tcolUserName.Name = "tcolUserName"
        Me.tcolUserName.OptionsColumn.AllowEdit = False
        Me.tcolUserName.OptionsColumn.AllowFocus = False
        Me.tcolUserName.OptionsColumn.AllowMove = False
        Me.tcolUserName.Visible = True
        Me.tcolUserName.VisibleIndex = 1
        '
        'tcolComputerIP
        '
        Me.tcolComputerIP.Caption = "Computer IP"
        Me.tcolComputerIP.FieldName = "tcolComputerIP"
        Me.tcolComputerIP.Name = "tcolComputerIP"
        Me.tcolComputerIP.OptionsColumn.AllowEdit = False
        Me.tcolComputerIP.OptionsColumn.AllowFocus = False
        Me.tcolComputerIP.OptionsColumn.AllowMove = False
        Me.tcolComputerIP.Visible = True
        Me.tcolComputerIP.VisibleIndex = 2
        '
        'tcolComputerName
        '
        Me.tcolComputerName.Caption = "Computer Name"
        Me.tcolComputerName.FieldName = "tcolComputerName"
        Me.tcolComputerName.Name = "tcolComputerName"
        Me.tcolComputerName.OptionsColumn.AllowEdit = False
        Me.tcolComputerName.OptionsColumn.AllowFocus = False
        Me.tcolComputerName.OptionsColumn.AllowMove = False
        Me.tcolComputerName.Visible = True
        Me.tcolComputerName.VisibleIndex = 3
        '
        'tcolTimeStamp
        '
        Me.tcolTimeStamp.Caption = "Time Stamp"
        Me.tcolTimeStamp.FieldName = "tcolTimeStamp"
        Me.tcolTimeStamp.Format.FormatString = "yyyy-MM-dd HH:mm:ss"
        Me.tcolTimeStamp.Format.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.tcolTimeStamp.Name = "tcolTimeStamp"
        Me.tcolTimeStamp.OptionsColumn.AllowEdit = False
        Me.tcolTimeStamp.OptionsColumn.AllowFocus = False
        Me.tcolTimeStamp.OptionsColumn.AllowMove = False
        Me.tcolTimeStamp.UnboundType = DevExpress.XtraTreeList.Data.UnboundColumnType.DateTime
        Me.tcolTimeStamp.Visible = True
        Me.tcolTimeStamp.VisibleIndex = 4
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton1.Location = New System.Drawing.Point(640, 268)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton1.TabIndex = 1
        Me.SimpleButton1.Text = "Refresh"
        '
        'frmActiveUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(727, 303)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.TreeList1)
        Me.Name = "frmActiveUsers"
        Me.Text = "frmActiveUsers"
        CType(Me.TreeList1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TreeList1 As DevExpress.XtraTreeList.TreeList
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents tcolUniqueID As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tcolUserName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tcolComputerIP As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tcolComputerName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tcolTimeStamp As DevExpress.XtraTreeList.Columns.TreeListColumn
End Class
