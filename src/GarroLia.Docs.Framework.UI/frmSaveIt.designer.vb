<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaveIt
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
        Me.components = New System.ComponentModel.Container()
        Me.lupContainers = New DevExpress.XtraEditors.LookUpEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.lupCabinets = New DevExpress.XtraEditors.LookUpEdit()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.chkFileAsAttachment = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDocumentName = New DevExpress.XtraEditors.TextEdit()
        Me.lblGoing2Attach2 = New DevExpress.XtraEditors.LabelControl()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.barbtnExit = New DevExpress.XtraBars.BarButtonItem()
        Me.barbtnBack = New DevExpress.XtraBars.BarButtonItem()
        Me.barbtnSelect = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.barlblFileName = New DevExpress.XtraBars.BarStaticItem()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.cmbFiles2File = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblFile = New DevExpress.XtraEditors.LabelControl()
        CType(Me.lupContainers.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lupCabinets.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.chkFileAsAttachment.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDocumentName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        CType(Me.cmbFiles2File.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lupContainers
        '
        Me.lupContainers.Location = New System.Drawing.Point(3, 16)
        Me.lupContainers.Name = "lupContainers"
        Me.lupContainers.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lupContainers.Size = New System.Drawing.Size(270, 20)
        Me.lupContainers.TabIndex = 0
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(3, 2)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(51, 13)
        Me.LabelControl1.TabIndex = 1
        Me.LabelControl1.Text = "Container:"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(298, 2)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(41, 13)
        Me.LabelControl2.TabIndex = 3
        Me.LabelControl2.Text = "Cabinet:"
        '
        'lupCabinets
        '
        Me.lupCabinets.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lupCabinets.Location = New System.Drawing.Point(298, 16)
        Me.lupCabinets.Name = "lupCabinets"
        Me.lupCabinets.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lupCabinets.Size = New System.Drawing.Size(268, 20)
        Me.lupCabinets.TabIndex = 2
        '
        'PanelControl1
        '
        Me.PanelControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelControl1.Controls.Add(Me.LabelControl3)
        Me.PanelControl1.Controls.Add(Me.txtDocumentName)
        Me.PanelControl1.Controls.Add(Me.lblGoing2Attach2)
        Me.PanelControl1.Location = New System.Drawing.Point(3, 38)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(563, 283)
        Me.PanelControl1.TabIndex = 5
        '
        'chkFileAsAttachment
        '
        Me.chkFileAsAttachment.EditValue = True
        Me.chkFileAsAttachment.Location = New System.Drawing.Point(435, 4)
        Me.chkFileAsAttachment.Name = "chkFileAsAttachment"
        Me.chkFileAsAttachment.Properties.Caption = "File As Attachment"
        Me.chkFileAsAttachment.Size = New System.Drawing.Size(121, 19)
        Me.chkFileAsAttachment.TabIndex = 13
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Location = New System.Drawing.Point(24, 67)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(153, 16)
        Me.LabelControl3.TabIndex = 12
        Me.LabelControl3.Text = "File Document With Name:"
        Me.LabelControl3.Visible = False
        '
        'txtDocumentName
        '
        Me.txtDocumentName.Location = New System.Drawing.Point(24, 83)
        Me.txtDocumentName.Name = "txtDocumentName"
        Me.txtDocumentName.Size = New System.Drawing.Size(532, 20)
        Me.txtDocumentName.TabIndex = 11
        '
        'lblGoing2Attach2
        '
        Me.lblGoing2Attach2.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGoing2Attach2.Appearance.Options.UseFont = True
        Me.lblGoing2Attach2.Location = New System.Drawing.Point(24, 42)
        Me.lblGoing2Attach2.Name = "lblGoing2Attach2"
        Me.lblGoing2Attach2.Size = New System.Drawing.Size(149, 19)
        Me.lblGoing2Attach2.TabIndex = 10
        Me.lblGoing2Attach2.Text = "lblGoing2Attach2Doc"
        Me.lblGoing2Attach2.Visible = False
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.barlblFileName, Me.barbtnExit, Me.barbtnBack, Me.barbtnSelect})
        Me.BarManager1.MaxItemId = 4
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnExit), New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnBack, True), New DevExpress.XtraBars.LinkPersistInfo(Me.barbtnSelect)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Status bar"
        '
        'barbtnExit
        '
        Me.barbtnExit.Border = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.barbtnExit.Caption = "        Exit       "
        Me.barbtnExit.Id = 1
        Me.barbtnExit.Name = "barbtnExit"
        '
        'barbtnBack
        '
        Me.barbtnBack.Border = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.barbtnBack.Caption = "       Back       "
        Me.barbtnBack.Id = 2
        Me.barbtnBack.Name = "barbtnBack"
        '
        'barbtnSelect
        '
        Me.barbtnSelect.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.barbtnSelect.Border = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Me.barbtnSelect.Caption = "Select Folder"
        Me.barbtnSelect.Id = 3
        Me.barbtnSelect.Name = "barbtnSelect"
        '
        'barlblFileName
        '
        Me.barlblFileName.Caption = "File:"
        Me.barlblFileName.Id = 0
        Me.barlblFileName.Name = "barlblFileName"
        Me.barlblFileName.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'PanelControl2
        '
        Me.PanelControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelControl2.Controls.Add(Me.chkFileAsAttachment)
        Me.PanelControl2.Controls.Add(Me.cmbFiles2File)
        Me.PanelControl2.Controls.Add(Me.lblFile)
        Me.PanelControl2.Location = New System.Drawing.Point(3, 321)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(563, 24)
        Me.PanelControl2.TabIndex = 6
        '
        'cmbFiles2File
        '
        Me.cmbFiles2File.Location = New System.Drawing.Point(31, 4)
        Me.cmbFiles2File.Name = "cmbFiles2File"
        Me.cmbFiles2File.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbFiles2File.Size = New System.Drawing.Size(398, 20)
        Me.cmbFiles2File.TabIndex = 1
        '
        'lblFile
        '
        Me.lblFile.Location = New System.Drawing.Point(9, 7)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(20, 13)
        Me.lblFile.TabIndex = 0
        Me.lblFile.Text = "File:"
        '
        'frmSaveIt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(571, 375)
        Me.Controls.Add(Me.PanelControl2)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.lupCabinets)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.lupContainers)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "frmSaveIt"
        Me.Text = "Save It"
        CType(Me.lupContainers.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lupCabinets.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.chkFileAsAttachment.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDocumentName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.PanelControl2.PerformLayout()
        CType(Me.cmbFiles2File.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lupContainers As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lupCabinets As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblGoing2Attach2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents barlblFileName As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barbtnExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barbtnBack As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barbtnSelect As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents cmbFiles2File As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblFile As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDocumentName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkFileAsAttachment As DevExpress.XtraEditors.CheckEdit
End Class
