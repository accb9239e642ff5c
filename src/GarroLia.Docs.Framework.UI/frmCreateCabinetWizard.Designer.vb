<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateCabinetWizard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCreateCabinetWizard))
        Me.WizardContainers = New DevExpress.XtraWizard.WizardControl
        Me.WelcomeWizardPage1 = New DevExpress.XtraWizard.WelcomeWizardPage
        Me.WizardPageContainers = New DevExpress.XtraWizard.WizardPage
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.tlstContainers = New DevExpress.XtraTreeList.TreeList
        Me.tcolContainerName = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.tcolContainerPath = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.WizardPageCabinetName = New DevExpress.XtraWizard.WizardPage
        Me.txtCabinetName = New DevExpress.XtraEditors.TextEdit
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl
        Me.WizardPageIndexes = New DevExpress.XtraWizard.WizardPage
        Me.lblPrimaryIdx = New DevExpress.XtraEditors.LabelControl
        Me.btnPrimaryIdx = New DevExpress.XtraEditors.SimpleButton
        Me.btnMoveIndexDown = New DevExpress.XtraEditors.SimpleButton
        Me.btnMoveIndexUp = New DevExpress.XtraEditors.SimpleButton
        Me.btnDeleteIndex = New DevExpress.XtraEditors.SimpleButton
        Me.btnAddIndex = New DevExpress.XtraEditors.SimpleButton
        Me.tlstIndexes = New DevExpress.XtraTreeList.TreeList
        Me.tcolIndexName = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.tcolType = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        Me.WizardPageDocumentTabs = New DevExpress.XtraWizard.WizardPage
        Me.btnDeleteTab = New DevExpress.XtraEditors.SimpleButton
        Me.btnAddTab = New DevExpress.XtraEditors.SimpleButton
        Me.tlstDocTabs = New DevExpress.XtraTreeList.TreeList
        Me.tcolTabName = New DevExpress.XtraTreeList.Columns.TreeListColumn
        Me.CompletionWizardPage1 = New DevExpress.XtraWizard.CompletionWizardPage
        Me.WizardPageSummaryConfirm = New DevExpress.XtraWizard.WizardPage
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl
        CType(Me.WizardContainers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardContainers.SuspendLayout()
        Me.WizardPageContainers.SuspendLayout()
        CType(Me.tlstContainers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPageCabinetName.SuspendLayout()
        CType(Me.txtCabinetName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPageIndexes.SuspendLayout()
        CType(Me.tlstIndexes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPageDocumentTabs.SuspendLayout()
        CType(Me.tlstDocTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPageSummaryConfirm.SuspendLayout()
        Me.SuspendLayout()
        '
        'WizardContainers
        '
        Me.WizardContainers.CancelButtonCausesValidation = False
        Me.WizardContainers.Controls.Add(Me.WelcomeWizardPage1)
        Me.WizardContainers.Controls.Add(Me.WizardPageContainers)
        Me.WizardContainers.Controls.Add(Me.WizardPageCabinetName)
        Me.WizardContainers.Controls.Add(Me.WizardPageIndexes)
        Me.WizardContainers.Controls.Add(Me.WizardPageDocumentTabs)
        Me.WizardContainers.Controls.Add(Me.CompletionWizardPage1)
        Me.WizardContainers.Controls.Add(Me.WizardPageSummaryConfirm)
        Me.WizardContainers.HelpButtonCausesValidation = False
        Me.WizardContainers.Name = "WizardContainers"
        Me.WizardContainers.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.WelcomeWizardPage1, Me.WizardPageContainers, Me.WizardPageCabinetName, Me.WizardPageIndexes, Me.WizardPageDocumentTabs, Me.WizardPageSummaryConfirm, Me.CompletionWizardPage1})
        Me.WizardContainers.PreviousButtonCausesValidation = False
        '
        'WelcomeWizardPage1
        '
        Me.WelcomeWizardPage1.IntroductionText = "Use this wizard to create a new cabinet.  Click next to begin."
        Me.WelcomeWizardPage1.Name = "WelcomeWizardPage1"
        Me.WelcomeWizardPage1.Size = New System.Drawing.Size(319, 235)
        Me.WelcomeWizardPage1.Text = "Create New Cabinet"
        '
        'WizardPageContainers
        '
        Me.WizardPageContainers.Controls.Add(Me.LabelControl1)
        Me.WizardPageContainers.Controls.Add(Me.tlstContainers)
        Me.WizardPageContainers.DescriptionText = "Please select a container from the list below."
        Me.WizardPageContainers.Name = "WizardPageContainers"
        Me.WizardPageContainers.Size = New System.Drawing.Size(504, 223)
        Me.WizardPageContainers.Text = "Container selection."
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(13, 17)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(56, 13)
        Me.LabelControl1.TabIndex = 1
        Me.LabelControl1.Text = "Containers."
        '
        'tlstContainers
        '
        Me.tlstContainers.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.tcolContainerName, Me.tcolContainerPath})
        Me.tlstContainers.Location = New System.Drawing.Point(13, 36)
        Me.tlstContainers.Name = "tlstContainers"
        Me.tlstContainers.OptionsView.ShowIndicator = False
        Me.tlstContainers.OptionsView.ShowRoot = False
        Me.tlstContainers.Size = New System.Drawing.Size(473, 166)
        Me.tlstContainers.TabIndex = 0
        '
        'tcolContainerName
        '
        Me.tcolContainerName.Caption = "Container Name"
        Me.tcolContainerName.FieldName = "tcolContainerName"
        Me.tcolContainerName.Name = "tcolContainerName"
        Me.tcolContainerName.OptionsColumn.AllowEdit = False
        Me.tcolContainerName.OptionsColumn.AllowFocus = False
        Me.tcolContainerName.OptionsColumn.AllowMove = False
        Me.tcolContainerName.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.tcolContainerName.OptionsColumn.FixedWidth = True
        Me.tcolContainerName.OptionsColumn.ShowInCustomizationForm = False
        Me.tcolContainerName.Visible = True
        Me.tcolContainerName.VisibleIndex = 0
        Me.tcolContainerName.Width = 123
        '
        'tcolContainerPath
        '
        Me.tcolContainerPath.Caption = "Container Path"
        Me.tcolContainerPath.FieldName = "tcolContainerPath"
        Me.tcolContainerPath.Name = "tcolContainerPath"
        Me.tcolContainerPath.OptionsColumn.AllowEdit = False
        Me.tcolContainerPath.OptionsColumn.AllowFocus = False
        Me.tcolContainerPath.OptionsColumn.AllowMove = False
        Me.tcolContainerPath.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.tcolContainerPath.OptionsColumn.ShowInCustomizationForm = False
        Me.tcolContainerPath.Visible = True
        Me.tcolContainerPath.VisibleIndex = 1
        Me.tcolContainerPath.Width = 206
        '
        'WizardPageCabinetName
        '
        Me.WizardPageCabinetName.Controls.Add(Me.txtCabinetName)
        Me.WizardPageCabinetName.Controls.Add(Me.LabelControl2)
        Me.WizardPageCabinetName.DescriptionText = "Please enter a name to identify your new cabinet."
        Me.WizardPageCabinetName.Name = "WizardPageCabinetName"
        Me.WizardPageCabinetName.Size = New System.Drawing.Size(504, 223)
        Me.WizardPageCabinetName.Text = "New Cabinet Name"
        '
        'txtCabinetName
        '
        Me.txtCabinetName.Location = New System.Drawing.Point(33, 43)
        Me.txtCabinetName.Name = "txtCabinetName"
        Me.txtCabinetName.Size = New System.Drawing.Size(180, 20)
        Me.txtCabinetName.TabIndex = 1
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(33, 24)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(71, 13)
        Me.LabelControl2.TabIndex = 0
        Me.LabelControl2.Text = "Cabinet Name:"
        '
        'WizardPageIndexes
        '
        Me.WizardPageIndexes.Controls.Add(Me.lblPrimaryIdx)
        Me.WizardPageIndexes.Controls.Add(Me.btnPrimaryIdx)
        Me.WizardPageIndexes.Controls.Add(Me.btnMoveIndexDown)
        Me.WizardPageIndexes.Controls.Add(Me.btnMoveIndexUp)
        Me.WizardPageIndexes.Controls.Add(Me.btnDeleteIndex)
        Me.WizardPageIndexes.Controls.Add(Me.btnAddIndex)
        Me.WizardPageIndexes.Controls.Add(Me.tlstIndexes)
        Me.WizardPageIndexes.DescriptionText = "Add indexes to store folder informaion."
        Me.WizardPageIndexes.Name = "WizardPageIndexes"
        Me.WizardPageIndexes.Size = New System.Drawing.Size(504, 223)
        Me.WizardPageIndexes.Text = "Cabinet Index Creation"
        '
        'lblPrimaryIdx
        '
        Me.lblPrimaryIdx.Location = New System.Drawing.Point(319, 32)
        Me.lblPrimaryIdx.Name = "lblPrimaryIdx"
        Me.lblPrimaryIdx.Size = New System.Drawing.Size(71, 13)
        Me.lblPrimaryIdx.TabIndex = 8
        Me.lblPrimaryIdx.Text = "Primary Index:"
        '
        'btnPrimaryIdx
        '
        Me.btnPrimaryIdx.Location = New System.Drawing.Point(319, 3)
        Me.btnPrimaryIdx.Name = "btnPrimaryIdx"
        Me.btnPrimaryIdx.Size = New System.Drawing.Size(182, 23)
        Me.btnPrimaryIdx.TabIndex = 5
        Me.btnPrimaryIdx.Text = "Set As Primary"
        '
        'btnMoveIndexDown
        '
        Me.btnMoveIndexDown.Location = New System.Drawing.Point(238, 197)
        Me.btnMoveIndexDown.Name = "btnMoveIndexDown"
        Me.btnMoveIndexDown.Size = New System.Drawing.Size(75, 23)
        Me.btnMoveIndexDown.TabIndex = 4
        Me.btnMoveIndexDown.Text = "Move Down"
        '
        'btnMoveIndexUp
        '
        Me.btnMoveIndexUp.Location = New System.Drawing.Point(158, 197)
        Me.btnMoveIndexUp.Name = "btnMoveIndexUp"
        Me.btnMoveIndexUp.Size = New System.Drawing.Size(75, 23)
        Me.btnMoveIndexUp.TabIndex = 3
        Me.btnMoveIndexUp.Text = "Move Up"
        '
        'btnDeleteIndex
        '
        Me.btnDeleteIndex.Location = New System.Drawing.Point(78, 197)
        Me.btnDeleteIndex.Name = "btnDeleteIndex"
        Me.btnDeleteIndex.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteIndex.TabIndex = 2
        Me.btnDeleteIndex.Text = "Delete"
        '
        'btnAddIndex
        '
        Me.btnAddIndex.Location = New System.Drawing.Point(0, 197)
        Me.btnAddIndex.Name = "btnAddIndex"
        Me.btnAddIndex.Size = New System.Drawing.Size(75, 23)
        Me.btnAddIndex.TabIndex = 1
        Me.btnAddIndex.Text = "Add"
        '
        'tlstIndexes
        '
        Me.tlstIndexes.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.tcolIndexName, Me.tcolType})
        Me.tlstIndexes.Location = New System.Drawing.Point(0, 3)
        Me.tlstIndexes.Name = "tlstIndexes"
        Me.tlstIndexes.OptionsView.ShowIndicator = False
        Me.tlstIndexes.OptionsView.ShowRoot = False
        Me.tlstIndexes.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1})
        Me.tlstIndexes.Size = New System.Drawing.Size(313, 188)
        Me.tlstIndexes.TabIndex = 0
        '
        'tcolIndexName
        '
        Me.tcolIndexName.AppearanceHeader.Options.UseTextOptions = True
        Me.tcolIndexName.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tcolIndexName.Caption = "Name"
        Me.tcolIndexName.FieldName = "tcolIndexName"
        Me.tcolIndexName.Name = "tcolIndexName"
        Me.tcolIndexName.Visible = True
        Me.tcolIndexName.VisibleIndex = 0
        Me.tcolIndexName.Width = 191
        '
        'tcolType
        '
        Me.tcolType.Caption = "Type"
        Me.tcolType.ColumnEdit = Me.RepositoryItemComboBox1
        Me.tcolType.FieldName = "tcolType"
        Me.tcolType.Name = "tcolType"
        Me.tcolType.Visible = True
        Me.tcolType.VisibleIndex = 1
        Me.tcolType.Width = 118
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Items.AddRange(New Object() {"AutoID", "String", "DateTime", "Numeric"})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        Me.RepositoryItemComboBox1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'WizardPageDocumentTabs
        '
        Me.WizardPageDocumentTabs.Controls.Add(Me.btnDeleteTab)
        Me.WizardPageDocumentTabs.Controls.Add(Me.btnAddTab)
        Me.WizardPageDocumentTabs.Controls.Add(Me.tlstDocTabs)
        Me.WizardPageDocumentTabs.DescriptionText = "Create sub folders in a folder to group documents."
        Me.WizardPageDocumentTabs.Name = "WizardPageDocumentTabs"
        Me.WizardPageDocumentTabs.Size = New System.Drawing.Size(504, 223)
        Me.WizardPageDocumentTabs.Text = "Set Default Sub Folder"
        '
        'btnDeleteTab
        '
        Me.btnDeleteTab.Location = New System.Drawing.Point(3, 27)
        Me.btnDeleteTab.Name = "btnDeleteTab"
        Me.btnDeleteTab.Size = New System.Drawing.Size(95, 23)
        Me.btnDeleteTab.TabIndex = 6
        Me.btnDeleteTab.Text = "Delete"
        '
        'btnAddTab
        '
        Me.btnAddTab.Location = New System.Drawing.Point(3, 3)
        Me.btnAddTab.Name = "btnAddTab"
        Me.btnAddTab.Size = New System.Drawing.Size(95, 23)
        Me.btnAddTab.TabIndex = 5
        Me.btnAddTab.Text = "Add Sub Folder"
        '
        'tlstDocTabs
        '
        Me.tlstDocTabs.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.tcolTabName})
        Me.tlstDocTabs.Location = New System.Drawing.Point(104, 3)
        Me.tlstDocTabs.Name = "tlstDocTabs"
        Me.tlstDocTabs.OptionsView.ShowIndicator = False
        Me.tlstDocTabs.OptionsView.ShowRoot = False
        Me.tlstDocTabs.Size = New System.Drawing.Size(236, 217)
        Me.tlstDocTabs.TabIndex = 0
        '
        'tcolTabName
        '
        Me.tcolTabName.AppearanceHeader.Options.UseTextOptions = True
        Me.tcolTabName.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.tcolTabName.Caption = "Sub Folder"
        Me.tcolTabName.FieldName = "tcolTabName"
        Me.tcolTabName.Name = "tcolTabName"
        Me.tcolTabName.Visible = True
        Me.tcolTabName.VisibleIndex = 0
        '
        'CompletionWizardPage1
        '
        Me.CompletionWizardPage1.FinishText = "You have successfully completed the create cabinet wizard"
        Me.CompletionWizardPage1.Name = "CompletionWizardPage1"
        Me.CompletionWizardPage1.Size = New System.Drawing.Size(319, 235)
        Me.CompletionWizardPage1.Text = "Cabinet created."
        '
        'WizardPageSummaryConfirm
        '
        Me.WizardPageSummaryConfirm.Controls.Add(Me.LabelControl3)
        Me.WizardPageSummaryConfirm.DescriptionText = ""
        Me.WizardPageSummaryConfirm.Name = "WizardPageSummaryConfirm"
        Me.WizardPageSummaryConfirm.Size = New System.Drawing.Size(504, 223)
        Me.WizardPageSummaryConfirm.Text = "Cabinet Creation Confirmation"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(31, 25)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(232, 13)
        Me.LabelControl3.TabIndex = 0
        Me.LabelControl3.Text = "Please click next to confirm the cabinet creation."
        '
        'frmCreateCabinetWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(536, 368)
        Me.Controls.Add(Me.WizardContainers)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCreateCabinetWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Cabinet Wizard"
        CType(Me.WizardContainers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardContainers.ResumeLayout(False)
        Me.WizardPageContainers.ResumeLayout(False)
        Me.WizardPageContainers.PerformLayout()
        CType(Me.tlstContainers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPageCabinetName.ResumeLayout(False)
        Me.WizardPageCabinetName.PerformLayout()
        CType(Me.txtCabinetName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPageIndexes.ResumeLayout(False)
        Me.WizardPageIndexes.PerformLayout()
        CType(Me.tlstIndexes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPageDocumentTabs.ResumeLayout(False)
        CType(Me.tlstDocTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPageSummaryConfirm.ResumeLayout(False)
        Me.WizardPageSummaryConfirm.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WizardContainers As DevExpress.XtraWizard.WizardControl
    Friend WithEvents WelcomeWizardPage1 As DevExpress.XtraWizard.WelcomeWizardPage
    Friend WithEvents WizardPageContainers As DevExpress.XtraWizard.WizardPage
    Friend WithEvents CompletionWizardPage1 As DevExpress.XtraWizard.CompletionWizardPage
    Friend WithEvents WizardPageCabinetName As DevExpress.XtraWizard.WizardPage
    Friend WithEvents tlstContainers As DevExpress.XtraTreeList.TreeList
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tcolContainerName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents tcolContainerPath As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents txtCabinetName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents WizardPageIndexes As DevExpress.XtraWizard.WizardPage
    Friend WithEvents tlstIndexes As DevExpress.XtraTreeList.TreeList
    Friend WithEvents WizardPageDocumentTabs As DevExpress.XtraWizard.WizardPage
    Friend WithEvents btnMoveIndexDown As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnMoveIndexUp As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnDeleteIndex As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAddIndex As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents tcolIndexName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents btnPrimaryIdx As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnDeleteTab As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAddTab As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents tlstDocTabs As DevExpress.XtraTreeList.TreeList
    Friend WithEvents tcolTabName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents WizardPageSummaryConfirm As DevExpress.XtraWizard.WizardPage
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPrimaryIdx As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tcolType As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox

End Class
