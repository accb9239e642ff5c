' Collects a user name, password and disabled flag in a fixed dialog. Its title and save call
' depend on the constructor's IsEdit flag. For an edit, UserID and the properties are set before
' the dialog is shown. DialogResult becomes OK only after busUsers has accepted the save.
Imports GarroLia.Docs.Framework.Core
Imports GarroLia.Docs.Framework.Business
Imports DevExpress.XtraEditors

''' <summary>
''' Takes a user's name, password and disabled flag, and on OK saves them through
''' busUsers.CreateUser, or busUsers.EditUser when opened to edit the user UserID.
''' </summary>
Public Class frmAddEditUser
    Inherits XtraForm

    ''' <summary>
    ''' Read only in edit mode, as the key passed to EditUser. It stays 0 unless set before OK.
    ''' </summary>
    Public UserID As Integer
    Private IsEdit As Boolean

    Friend txtUserName As New TextEdit
    Friend txtPassword As New TextEdit
    Friend chkIsDisabled As New CheckEdit
    Friend WithEvents btnOK As New SimpleButton
    Friend btnCancel As New SimpleButton

    Public Sub New(ByVal IsEdit As Boolean)
        Me.IsEdit = IsEdit
        Me.Text = If(IsEdit, "Edit User", "Add User")
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ClientSize = New Size(300, 150)
        Dim y As Integer = 12
        ' Lays out the two label-and-box rows 30 pixels apart. y is 72 when the loop ends, so the
        ' checkbox sits on a third row.
        For Each pair As KeyValuePair(Of String, Control) In New KeyValuePair(Of String, Control)() { _
            New KeyValuePair(Of String, Control)("User name:", txtUserName), New KeyValuePair(Of String, Control)("Password:", txtPassword)}
            Dim lbl As New LabelControl
            lbl.Text = pair.Key
            lbl.SetBounds(12, y + 3, 80, 20)
            pair.Value.SetBounds(100, y, 185, 20)
            Me.Controls.AddRange(New Control() {lbl, pair.Value})
            y += 30
        Next
        txtPassword.Properties.PasswordChar = "*"c
        chkIsDisabled.Text = "Account disabled"
        chkIsDisabled.SetBounds(100, y, 185, 20)
        btnOK.Text = "OK"
        btnOK.SetBounds(130, 110, 75, 25)
        btnCancel.Text = "Cancel"
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.SetBounds(210, 110, 75, 25)
        Me.Controls.AddRange(New Control() {chkIsDisabled, btnOK, btnCancel})
        ' Enter runs the OK handler, so the save is tried from either the key or a click.
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Public Property UserName() As String
        Get
            ' The name is trimmed on read, while the password is returned exactly as typed.
            Return txtUserName.Text.Trim
        End Get
        Set(ByVal value As String)
            txtUserName.Text = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return txtPassword.Text
        End Get
        Set(ByVal value As String)
            txtPassword.Text = value
        End Set
    End Property

    Public Property IsDisabled() As Boolean
        Get
            Return chkIsDisabled.Checked
        End Get
        Set(ByVal value As Boolean)
            chkIsDisabled.Checked = value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' A failed save shows the message and leaves DialogResult unset, so the dialog stays open
        ' for correction.
        Try
            Dim users As New busUsers
            If IsEdit Then
                users.EditUser(UserName, Password, IsDisabled, UserID)
            Else
                users.CreateUser(UserName, Password, IsDisabled)
            End If
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

End Class
