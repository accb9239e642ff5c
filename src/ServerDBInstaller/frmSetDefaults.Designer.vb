<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetDefaults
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetDefaults))
        Me.tctlMain = New DevExpress.XtraTab.XtraTabControl()
        Me.xtabPageUser = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.btnAddUser = New DevExpress.XtraEditors.SimpleButton()
        Me.tlstUsernames = New DevExpress.XtraTreeList.TreeList()
        Me.t1 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.t2 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.PictureEdit1 = New DevExpress.XtraEditors.PictureEdit()
        Me.txtConfirmPassword = New DevExpress.XtraEditors.TextEdit()
        Me.txtPassword = New DevExpress.XtraEditors.TextEdit()
        Me.txtUsername = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.btnNext_UserAdd = New DevExpress.XtraEditors.SimpleButton()
        Me.xtabContainer = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.PictureEdit2 = New DevExpress.XtraEditors.PictureEdit()
        Me.txtContainerRoot = New DevExpress.XtraEditors.TextEdit()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.btnBackContainer = New DevExpress.XtraEditors.SimpleButton()
        Me.btnNextContainer = New DevExpress.XtraEditors.SimpleButton()
        Me.xtabCabinet = New DevExpress.XtraTab.XtraTabPage()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.PictureEdit3 = New DevExpress.XtraEditors.PictureEdit()
        Me.chkHomeHealth = New DevExpress.XtraEditors.CheckEdit()
        Me.chkHumanResources = New DevExpress.XtraEditors.CheckEdit()
        Me.btnBack_Cabinet = New DevExpress.XtraEditors.SimpleButton()
        Me.btnNext_Cabinet = New DevExpress.XtraEditors.SimpleButton()
        Me.chkInsurance = New DevExpress.XtraEditors.CheckEdit()
        Me.chkContractor = New DevExpress.XtraEditors.CheckEdit()
        Me.chkCPA = New DevExpress.XtraEditors.CheckEdit()
        Me.chkFinancialAdvisor = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.chkHealthCare = New DevExpress.XtraEditors.CheckEdit()
        Me.xtabFinish = New DevExpress.XtraTab.XtraTabPage()
        Me.MarqueeProgressBarControl1 = New DevExpress.XtraEditors.MarqueeProgressBarControl()
        Me.RadioGroupSQLType = New DevExpress.XtraEditors.RadioGroup()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.PictureEdit4 = New DevExpress.XtraEditors.PictureEdit()
        Me.btnBackFinish = New DevExpress.XtraEditors.SimpleButton()
        Me.btnFinish = New DevExpress.XtraEditors.SimpleButton()
        Me.lblStatus = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.tctlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tctlMain.SuspendLayout()
        Me.xtabPageUser.SuspendLayout()
        CType(Me.tlstUsernames, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtConfirmPassword.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPassword.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUsername.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtabContainer.SuspendLayout()
        CType(Me.PictureEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtContainerRoot.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtabCabinet.SuspendLayout()
        CType(Me.PictureEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHomeHealth.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHumanResources.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInsurance.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkContractor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCPA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFinancialAdvisor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHealthCare.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtabFinish.SuspendLayout()
        CType(Me.MarqueeProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioGroupSQLType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureEdit4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tctlMain
        '
        Me.tctlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tctlMain.Location = New System.Drawing.Point(0, 0)
        Me.tctlMain.Name = "tctlMain"
        Me.tctlMain.SelectedTabPage = Me.xtabPageUser
        Me.tctlMain.Size = New System.Drawing.Size(606, 468)
        Me.tctlMain.TabIndex = 4
        Me.tctlMain.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.xtabPageUser, Me.xtabContainer, Me.xtabCabinet, Me.xtabFinish})
        '
        'xtabPageUser
        '
        Me.xtabPageUser.Controls.Add(Me.LabelControl11)
        Me.xtabPageUser.Controls.Add(Me.btnAddUser)
        Me.xtabPageUser.Controls.Add(Me.tlstUsernames)
        Me.xtabPageUser.Controls.Add(Me.btnCancel)
        Me.xtabPageUser.Controls.Add(Me.LabelControl7)
        Me.xtabPageUser.Controls.Add(Me.PictureEdit1)
        Me.xtabPageUser.Controls.Add(Me.txtConfirmPassword)
        Me.xtabPageUser.Controls.Add(Me.txtPassword)
        Me.xtabPageUser.Controls.Add(Me.txtUsername)
        Me.xtabPageUser.Controls.Add(Me.LabelControl3)
        Me.xtabPageUser.Controls.Add(Me.LabelControl2)
        Me.xtabPageUser.Controls.Add(Me.LabelControl1)
        Me.xtabPageUser.Controls.Add(Me.btnNext_UserAdd)
        Me.xtabPageUser.Name = "xtabPageUser"
        Me.xtabPageUser.Size = New System.Drawing.Size(597, 437)
        Me.xtabPageUser.Text = "xtabUser"
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(59, 266)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(45, 13)
        Me.LabelControl11.TabIndex = 12
        Me.LabelControl11.Text = "User List:"
        '
        'btnAddUser
        '
        Me.btnAddUser.Location = New System.Drawing.Point(110, 162)
        Me.btnAddUser.Name = "btnAddUser"
        Me.btnAddUser.Size = New System.Drawing.Size(227, 23)
        Me.btnAddUser.TabIndex = 3
        Me.btnAddUser.Text = "Add"
        '
        'tlstUsernames
        '
        Me.tlstUsernames.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.t1, Me.t2})
        Me.tlstUsernames.Location = New System.Drawing.Point(110, 191)
        Me.tlstUsernames.Name = "tlstUsernames"
        Me.tlstUsernames.OptionsView.ShowColumns = False
        Me.tlstUsernames.OptionsView.ShowIndicator = False
        Me.tlstUsernames.OptionsView.ShowRoot = False
        Me.tlstUsernames.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit1})
        Me.tlstUsernames.Size = New System.Drawing.Size(227, 184)
        Me.tlstUsernames.TabIndex = 4
        '
        't1
        '
        Me.t1.Caption = "t1"
        Me.t1.FieldName = "t1"
        Me.t1.Name = "t1"
        Me.t1.OptionsColumn.AllowEdit = False
        Me.t1.OptionsColumn.AllowFocus = False
        Me.t1.OptionsColumn.AllowMove = False
        Me.t1.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.t1.OptionsColumn.AllowSort = False
        Me.t1.OptionsColumn.ReadOnly = True
        Me.t1.OptionsColumn.ShowInCustomizationForm = False
        Me.t1.Visible = True
        Me.t1.VisibleIndex = 0
        '
        't2
        '
        Me.t2.Caption = "t2"
        Me.t2.ColumnEdit = Me.RepositoryItemButtonEdit1
        Me.t2.FieldName = "t2"
        Me.t2.Name = "t2"
        Me.t2.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.t2.OptionsColumn.ShowInCustomizationForm = False
        Me.t2.Visible = True
        Me.t2.VisibleIndex = 1
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "Delete", -1, True, True, False, DevExpress.XtraEditors.ImageLocation.MiddleCenter, Nothing)})
        Me.RepositoryItemButtonEdit1.Mask.UseMaskAsDisplayFormat = True
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        Me.RepositoryItemButtonEdit1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(9, 408)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'LabelControl7
        '
        Me.LabelControl7.Appearance.BackColor = System.Drawing.Color.White
        Me.LabelControl7.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl7.Appearance.Options.UseBackColor = True
        Me.LabelControl7.Appearance.Options.UseFont = True
        Me.LabelControl7.Location = New System.Drawing.Point(19, 25)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(289, 19)
        Me.LabelControl7.TabIndex = 8
        Me.LabelControl7.Text = "Create User Names and Passwords:"
        '
        'PictureEdit1
        '
        Me.PictureEdit1.EditValue = My.Resources.Resources.banner
        Me.PictureEdit1.Location = New System.Drawing.Point(0, 0)
        Me.PictureEdit1.Name = "PictureEdit1"
        Me.PictureEdit1.Properties.PictureAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.PictureEdit1.Size = New System.Drawing.Size(594, 75)
        Me.PictureEdit1.TabIndex = 7
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.Location = New System.Drawing.Point(110, 136)
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPassword.Size = New System.Drawing.Size(227, 20)
        Me.txtConfirmPassword.TabIndex = 2
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(110, 113)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(227, 20)
        Me.txtPassword.TabIndex = 1
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(110, 90)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(227, 20)
        Me.txtUsername.TabIndex = 0
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(59, 116)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(50, 13)
        Me.LabelControl3.TabIndex = 4
        Me.LabelControl3.Text = "Password:"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(19, 139)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(90, 13)
        Me.LabelControl2.TabIndex = 3
        Me.LabelControl2.Text = "Confirm Password:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(57, 93)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(52, 13)
        Me.LabelControl1.TabIndex = 2
        Me.LabelControl1.Text = "Username:"
        '
        'btnNext_UserAdd
        '
        Me.btnNext_UserAdd.Location = New System.Drawing.Point(516, 408)
        Me.btnNext_UserAdd.Name = "btnNext_UserAdd"
        Me.btnNext_UserAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnNext_UserAdd.TabIndex = 6
        Me.btnNext_UserAdd.Text = "Next"
        '
        'xtabContainer
        '
        Me.xtabContainer.Controls.Add(Me.LabelControl5)
        Me.xtabContainer.Controls.Add(Me.LabelControl8)
        Me.xtabContainer.Controls.Add(Me.PictureEdit2)
        Me.xtabContainer.Controls.Add(Me.txtContainerRoot)
        Me.xtabContainer.Controls.Add(Me.SimpleButton1)
        Me.xtabContainer.Controls.Add(Me.LabelControl6)
        Me.xtabContainer.Controls.Add(Me.btnBackContainer)
        Me.xtabContainer.Controls.Add(Me.btnNextContainer)
        Me.xtabContainer.Name = "xtabContainer"
        Me.xtabContainer.Size = New System.Drawing.Size(597, 437)
        Me.xtabContainer.Text = "xtabContainer"
        '
        'LabelControl8
        '
        Me.LabelControl8.Appearance.BackColor = System.Drawing.Color.White
        Me.LabelControl8.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl8.Appearance.Options.UseBackColor = True
        Me.LabelControl8.Appearance.Options.UseFont = True
        Me.LabelControl8.Location = New System.Drawing.Point(22, 26)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(154, 19)
        Me.LabelControl8.TabIndex = 14
        Me.LabelControl8.Text = "Document storage."
        '
        'PictureEdit2
        '
        Me.PictureEdit2.EditValue = My.Resources.Resources.banner
        Me.PictureEdit2.Location = New System.Drawing.Point(0, 0)
        Me.PictureEdit2.Name = "PictureEdit2"
        Me.PictureEdit2.Properties.PictureAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.PictureEdit2.Size = New System.Drawing.Size(591, 75)
        Me.PictureEdit2.TabIndex = 13
        '
        'txtContainerRoot
        '
        Me.txtContainerRoot.Location = New System.Drawing.Point(9, 104)
        Me.txtContainerRoot.Name = "txtContainerRoot"
        Me.txtContainerRoot.Size = New System.Drawing.Size(490, 20)
        Me.txtContainerRoot.TabIndex = 0
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(505, 103)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(86, 23)
        Me.SimpleButton1.TabIndex = 1
        Me.SimpleButton1.Text = "Browse"
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(9, 85)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(385, 13)
        Me.LabelControl6.TabIndex = 10
        Me.LabelControl6.Text = "Please pick a directory on the server computer that will contain your documents."
        '
        'btnBackContainer
        '
        Me.btnBackContainer.Location = New System.Drawing.Point(435, 411)
        Me.btnBackContainer.Name = "btnBackContainer"
        Me.btnBackContainer.Size = New System.Drawing.Size(75, 23)
        Me.btnBackContainer.TabIndex = 2
        Me.btnBackContainer.Text = "Back"
        '
        'btnNextContainer
        '
        Me.btnNextContainer.Location = New System.Drawing.Point(516, 411)
        Me.btnNextContainer.Name = "btnNextContainer"
        Me.btnNextContainer.Size = New System.Drawing.Size(75, 23)
        Me.btnNextContainer.TabIndex = 3
        Me.btnNextContainer.Text = "Next"
        '
        'xtabCabinet
        '
        Me.xtabCabinet.Controls.Add(Me.LabelControl9)
        Me.xtabCabinet.Controls.Add(Me.PictureEdit3)
        Me.xtabCabinet.Controls.Add(Me.chkHomeHealth)
        Me.xtabCabinet.Controls.Add(Me.chkHumanResources)
        Me.xtabCabinet.Controls.Add(Me.btnBack_Cabinet)
        Me.xtabCabinet.Controls.Add(Me.btnNext_Cabinet)
        Me.xtabCabinet.Controls.Add(Me.chkInsurance)
        Me.xtabCabinet.Controls.Add(Me.chkContractor)
        Me.xtabCabinet.Controls.Add(Me.chkCPA)
        Me.xtabCabinet.Controls.Add(Me.chkFinancialAdvisor)
        Me.xtabCabinet.Controls.Add(Me.LabelControl4)
        Me.xtabCabinet.Controls.Add(Me.chkHealthCare)
        Me.xtabCabinet.Name = "xtabCabinet"
        Me.xtabCabinet.Size = New System.Drawing.Size(597, 437)
        Me.xtabCabinet.Text = "xtabCabinet"
        '
        'LabelControl9
        '
        Me.LabelControl9.Appearance.BackColor = System.Drawing.Color.White
        Me.LabelControl9.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl9.Appearance.Options.UseBackColor = True
        Me.LabelControl9.Appearance.Options.UseFont = True
        Me.LabelControl9.Location = New System.Drawing.Point(27, 25)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(208, 19)
        Me.LabelControl9.TabIndex = 16
        Me.LabelControl9.Text = "Default Cabinet Creation."
        '
        'PictureEdit3
        '
        Me.PictureEdit3.EditValue = My.Resources.Resources.banner
        Me.PictureEdit3.Location = New System.Drawing.Point(0, 0)
        Me.PictureEdit3.Name = "PictureEdit3"
        Me.PictureEdit3.Properties.PictureAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.PictureEdit3.Size = New System.Drawing.Size(591, 75)
        Me.PictureEdit3.TabIndex = 15
        '
        'chkHomeHealth
        '
        Me.chkHomeHealth.EditValue = True
        Me.chkHomeHealth.Location = New System.Drawing.Point(25, 156)
        Me.chkHomeHealth.Name = "chkHomeHealth"
        Me.chkHomeHealth.Properties.Caption = "Home Health"
        Me.chkHomeHealth.Size = New System.Drawing.Size(162, 19)
        Me.chkHomeHealth.TabIndex = 2
        '
        'chkHumanResources
        '
        Me.chkHumanResources.EditValue = True
        Me.chkHumanResources.Location = New System.Drawing.Point(211, 190)
        Me.chkHumanResources.Name = "chkHumanResources"
        Me.chkHumanResources.Properties.Caption = "Human Resources"
        Me.chkHumanResources.Size = New System.Drawing.Size(232, 19)
        Me.chkHumanResources.TabIndex = 5
        '
        'btnBack_Cabinet
        '
        Me.btnBack_Cabinet.Location = New System.Drawing.Point(435, 408)
        Me.btnBack_Cabinet.Name = "btnBack_Cabinet"
        Me.btnBack_Cabinet.Size = New System.Drawing.Size(75, 23)
        Me.btnBack_Cabinet.TabIndex = 7
        Me.btnBack_Cabinet.Text = "Back"
        '
        'btnNext_Cabinet
        '
        Me.btnNext_Cabinet.Location = New System.Drawing.Point(516, 408)
        Me.btnNext_Cabinet.Name = "btnNext_Cabinet"
        Me.btnNext_Cabinet.Size = New System.Drawing.Size(75, 23)
        Me.btnNext_Cabinet.TabIndex = 8
        Me.btnNext_Cabinet.Text = "Next"
        '
        'chkInsurance
        '
        Me.chkInsurance.EditValue = True
        Me.chkInsurance.Location = New System.Drawing.Point(211, 156)
        Me.chkInsurance.Name = "chkInsurance"
        Me.chkInsurance.Properties.Caption = "Insurance"
        Me.chkInsurance.Size = New System.Drawing.Size(232, 19)
        Me.chkInsurance.TabIndex = 3
        '
        'chkContractor
        '
        Me.chkContractor.EditValue = True
        Me.chkContractor.Location = New System.Drawing.Point(211, 122)
        Me.chkContractor.Name = "chkContractor"
        Me.chkContractor.Properties.Caption = "Contractor"
        Me.chkContractor.Size = New System.Drawing.Size(232, 19)
        Me.chkContractor.TabIndex = 1
        '
        'chkCPA
        '
        Me.chkCPA.EditValue = True
        Me.chkCPA.Location = New System.Drawing.Point(25, 190)
        Me.chkCPA.Name = "chkCPA"
        Me.chkCPA.Properties.Caption = "CPA"
        Me.chkCPA.Size = New System.Drawing.Size(162, 19)
        Me.chkCPA.TabIndex = 4
        '
        'chkFinancialAdvisor
        '
        Me.chkFinancialAdvisor.EditValue = True
        Me.chkFinancialAdvisor.Location = New System.Drawing.Point(25, 224)
        Me.chkFinancialAdvisor.Name = "chkFinancialAdvisor"
        Me.chkFinancialAdvisor.Properties.Caption = "Financial Advisor"
        Me.chkFinancialAdvisor.Size = New System.Drawing.Size(162, 19)
        Me.chkFinancialAdvisor.TabIndex = 6
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(27, 94)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(309, 13)
        Me.LabelControl4.TabIndex = 1
        Me.LabelControl4.Text = "Please pick the predefined cabinet that fits your needs the best."
        '
        'chkHealthCare
        '
        Me.chkHealthCare.EditValue = True
        Me.chkHealthCare.Location = New System.Drawing.Point(25, 122)
        Me.chkHealthCare.Name = "chkHealthCare"
        Me.chkHealthCare.Properties.Caption = "Health Care"
        Me.chkHealthCare.Size = New System.Drawing.Size(162, 19)
        Me.chkHealthCare.TabIndex = 0
        '
        'xtabFinish
        '
        Me.xtabFinish.Controls.Add(Me.MarqueeProgressBarControl1)
        Me.xtabFinish.Controls.Add(Me.RadioGroupSQLType)
        Me.xtabFinish.Controls.Add(Me.LabelControl10)
        Me.xtabFinish.Controls.Add(Me.PictureEdit4)
        Me.xtabFinish.Controls.Add(Me.btnBackFinish)
        Me.xtabFinish.Controls.Add(Me.btnFinish)
        Me.xtabFinish.Controls.Add(Me.lblStatus)
        Me.xtabFinish.Name = "xtabFinish"
        Me.xtabFinish.Size = New System.Drawing.Size(597, 437)
        Me.xtabFinish.Text = "xtabFinish"
        '
        'MarqueeProgressBarControl1
        '
        Me.MarqueeProgressBarControl1.EditValue = 0
        Me.MarqueeProgressBarControl1.Location = New System.Drawing.Point(3, 121)
        Me.MarqueeProgressBarControl1.Name = "MarqueeProgressBarControl1"
        Me.MarqueeProgressBarControl1.Size = New System.Drawing.Size(588, 18)
        Me.MarqueeProgressBarControl1.TabIndex = 1
        Me.MarqueeProgressBarControl1.Visible = False
        '
        'RadioGroupSQLType
        '
        Me.RadioGroupSQLType.EditValue = 0
        Me.RadioGroupSQLType.Location = New System.Drawing.Point(0, 134)
        Me.RadioGroupSQLType.Name = "RadioGroupSQLType"
        Me.RadioGroupSQLType.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(0, "Miscrosoft SQL Compact(1-10 Concurrent Users)"), New DevExpress.XtraEditors.Controls.RadioGroupItem(1, "Microsoft SQL Server(Requires MSSQL to already be installed on this computer)")})
        Me.RadioGroupSQLType.Size = New System.Drawing.Size(594, 139)
        Me.RadioGroupSQLType.TabIndex = 2
        Me.RadioGroupSQLType.Visible = False
        '
        'LabelControl10
        '
        Me.LabelControl10.Appearance.BackColor = System.Drawing.Color.White
        Me.LabelControl10.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl10.Appearance.Options.UseBackColor = True
        Me.LabelControl10.Appearance.Options.UseFont = True
        Me.LabelControl10.Location = New System.Drawing.Point(24, 25)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(104, 19)
        Me.LabelControl10.TabIndex = 18
        Me.LabelControl10.Text = "Filer Express"
        '
        'PictureEdit4
        '
        Me.PictureEdit4.EditValue = My.Resources.Resources.banner
        Me.PictureEdit4.Location = New System.Drawing.Point(0, 0)
        Me.PictureEdit4.Name = "PictureEdit4"
        Me.PictureEdit4.Properties.PictureAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.PictureEdit4.Size = New System.Drawing.Size(594, 75)
        Me.PictureEdit4.TabIndex = 17
        '
        'btnBackFinish
        '
        Me.btnBackFinish.Location = New System.Drawing.Point(435, 408)
        Me.btnBackFinish.Name = "btnBackFinish"
        Me.btnBackFinish.Size = New System.Drawing.Size(75, 23)
        Me.btnBackFinish.TabIndex = 3
        Me.btnBackFinish.Text = "Back"
        '
        'btnFinish
        '
        Me.btnFinish.Location = New System.Drawing.Point(516, 408)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(75, 23)
        Me.btnFinish.TabIndex = 4
        Me.btnFinish.Text = "Finish"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(3, 102)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(323, 13)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Text = "All required data has been collected.  Please click finish to continue."
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(22, 143)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(529, 39)
        Me.LabelControl5.TabIndex = 15
        Me.LabelControl5.Text = resources.GetString("LabelControl5.Text")
        '
        'frmSetDefaults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(606, 468)
        Me.Controls.Add(Me.tctlMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmSetDefaults"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "System Configuration"
        Me.TopMost = True
        CType(Me.tctlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tctlMain.ResumeLayout(False)
        Me.xtabPageUser.ResumeLayout(False)
        Me.xtabPageUser.PerformLayout()
        CType(Me.tlstUsernames, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtConfirmPassword.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPassword.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUsername.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtabContainer.ResumeLayout(False)
        Me.xtabContainer.PerformLayout()
        CType(Me.PictureEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtContainerRoot.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtabCabinet.ResumeLayout(False)
        Me.xtabCabinet.PerformLayout()
        CType(Me.PictureEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHomeHealth.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHumanResources.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInsurance.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkContractor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCPA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFinancialAdvisor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHealthCare.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtabFinish.ResumeLayout(False)
        Me.xtabFinish.PerformLayout()
        CType(Me.MarqueeProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioGroupSQLType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureEdit4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tctlMain As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents xtabPageUser As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents xtabCabinet As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents xtabFinish As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtUsername As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnNext_UserAdd As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtConfirmPassword As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtPassword As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkHealthCare As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents btnBack_Cabinet As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnNext_Cabinet As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkInsurance As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkContractor As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkCPA As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkFinancialAdvisor As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents btnBackFinish As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnFinish As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblStatus As DevExpress.XtraEditors.LabelControl
    Friend WithEvents xtabContainer As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents txtContainerRoot As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnBackContainer As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnNextContainer As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkHomeHealth As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkHumanResources As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents PictureEdit1 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PictureEdit2 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PictureEdit3 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PictureEdit4 As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents tlstUsernames As DevExpress.XtraTreeList.TreeList
    Friend WithEvents t1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents t2 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents btnAddUser As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents RepositoryItemButtonEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents RadioGroupSQLType As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents MarqueeProgressBarControl1 As DevExpress.XtraEditors.MarqueeProgressBarControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl

End Class
