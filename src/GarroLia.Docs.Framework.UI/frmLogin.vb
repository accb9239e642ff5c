Imports GarroLia.Docs.Framework.Business

Public Class frmLogin
    Public Event LoginOk(ByVal RememberPwd As Boolean, ByVal LastUsrName As String, ByVal LastPwd As String)
    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Try
            Dim objUsers As busUsers
            Dim iResult As Integer

            Me.Cursor = Cursors.WaitCursor
            objUsers = New busUsers
            iResult = objUsers.ValidateLogin(txtUsername.Text.Trim, txtPassword.Text.Trim)
            ' Only -1 counts as a failed login; any other result from ValidateLogin is treated as
            ' success. The password box is cleared so the user retypes it, while the username is
            ' kept.
            If iResult = -1 Then    'invalid pwd or usrname
                txtPassword.Text = String.Empty
                DevExpress.XtraEditors.XtraMessageBox.Show("Invalid username or password.", Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The form is hidden before LoginOk is raised, so handlers run while the dialog is out
            ' of sight. DialogResult is set to OK only after the handlers return, which then ends
            ' a modal ShowDialog.
            Me.Hide()
            RaiseEvent LoginOk(Me.chkRememberPwd.Checked, txtUsername.Text.Trim, txtPassword.Text.Trim)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception  'catched invalid NUM key error feedback
            Me.Cursor = Cursors.Default
            Dim strMessage As String
            strMessage = ex.Message
            ' Only an exception whose message exactly matches the Base-64 format text is replaced
            ' with the registration-key message. All other messages are shown unchanged.
            If ex.Message = "Invalid character in a Base-64 string." Then
                strMessage = "Invalid registration.  Please contact support@vendor.example to obtain a new key.  Error number F9001-A15."
            End If
            DevExpress.XtraEditors.XtraMessageBox.Show(strMessage, Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' The caller supplies the last saved login. The password is filled in only when RememberPwd is
    ''' true.
    ''' </summary>
    Public Sub New(ByVal RememberPwd As Boolean, ByVal LastUsrName As String, ByVal LastPwd As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Try
            ' A Nothing username or password makes Trim throw, and the message is shown. The
            ' statements after the failing one are skipped, so the checkbox can stay unchecked.
            txtUsername.Text = LastUsrName.Trim
            If Not RememberPwd Then
                txtPassword.Text = String.Empty
            Else
                txtPassword.Text = LastPwd.Trim
            End If
            chkRememberPwd.Checked = RememberPwd
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub barbtnManagement_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnManagement.ItemClick
        Try
            Dim frm As frmSetConnectionInfo
            frm = New frmSetConnectionInfo
            ' This form is itself TopMost, so each child dialog is also made TopMost to appear
            ' above it.
            frm.TopMost = True
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub BarButtonItem1_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        Try
            Dim frm As frmClientRegister
            frm = New frmClientRegister
            frm.TopMost = True
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
End Class
