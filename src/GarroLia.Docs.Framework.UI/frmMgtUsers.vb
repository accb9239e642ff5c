Imports DevExpress.XtraEditors
Imports GarroLia.Docs.Framework.Core.SharedItems
Imports GarroLia.Docs.Framework.Business
Imports DevExpress.XtraTreeList
Imports GarroLia.Docs.Framework.Core

''' <summary>
''' Lists every user account in a flat tree list and lets the administrator add a user, edit one, or
''' toggle whether the focused account is disabled. DisplayUsers loads the rows from busUsers, shows
''' each user's name with Yes/No disabled text, and stores each DataRow in its node's Tag. The
''' GetSelected and GetIsDisabled properties read that Tag from the focused node, so they need
''' DisplayUsers to have run and a node to be focused. Adding or editing opens frmAddEditUser as a
''' dialog and reloads the whole list only when it returns OK, while enable/disable updates the
''' focused cell in place. Errors are shown in a message box rather than raised.
''' </summary>
Public Class frmMgtUsers

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try

            ' The constructor flag is False here and True in EditUser; a Cancel result leaves the
            ' list untouched.
            Dim objfrmAddEditUser As frmAddEditUser = New frmAddEditUser(False)
            If objfrmAddEditUser.ShowDialog = Windows.Forms.DialogResult.OK Then
                DisplayUsers()
            End If
            
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, MsgCaption, Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub EditUser()
        Try
            ' Shared by the Edit button and a double-click on a cell; the dialog is filled from
            ' the focused node's DataRow before it is shown. With no focused node, the first
            ' property read throws and the Catch shows the message.
            Dim frm As New frmAddEditUser(True)
            frm.UserID = GetSelectedUserID
            frm.UserName = GetSelectedUserName
            ' The stored password is trimmed and passed through busOther.Decrypt so the editor
            ' receives it in readable form.
            frm.Password = GetSelectedUserPasswordDecrypted
            frm.IsDisabled = GetIsDisabled

            If frm.ShowDialog = DialogResult.OK Then
                DisplayUsers()
            End If
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, MsgCaption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        EditUser()
    End Sub

    Private ReadOnly Property GetIsDisabled() As Boolean
        Get
            ' CBool requires a Boolean-compatible value in the IsDisabled column; a DBNull value
            ' throws an invalid cast.
            Return CBool(DirectCast(tlstUsers.FocusedNode.Tag, DataRow)("IsDisabled"))
        End Get
    End Property

    Private ReadOnly Property GetSelectedUserName() As String
        Get
            ' Leading and trailing spaces are trimmed, matching the name shown in the list.
            Return DirectCast(tlstUsers.FocusedNode.Tag, DataRow)("UserName").ToString.Trim
        End Get
    End Property

    Private ReadOnly Property GetSelectedUserID() As Integer
        Get
            Return CInt(DirectCast(tlstUsers.FocusedNode.Tag, DataRow)("UserID"))
        End Get
    End Property

    Private ReadOnly Property GetSelectedUserPasswordDecrypted() As String
        Get
            Dim objOther As New busOther
            Dim strPass As String = objOther.Decrypt(DirectCast(tlstUsers.FocusedNode.Tag, DataRow)("Password").ToString.Trim)
            Return strPass
        End Get
    End Property

    Private Sub btnDisable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisable.Click
        Try
            ' need a valid parent
            If Not tlstUsers.FocusedNode Is Nothing Then
                Dim objUsers As New busUsers
                ' The current state comes from the Tag's DataRow, and the opposite busUsers call
                ' is made with the same UserID.
                If GetIsDisabled = True Then
                    objUsers.EnableUser(GetSelectedUserID)
                    ' Only the focused cell's text and the Tag's row are set, which avoids a full
                    ' reload through DisplayUsers.
                    tlstUsers.FocusedNode.SetValue("tcolDisabled", ("No"))
                Else
                    objUsers.DisableUser(GetSelectedUserID)
                    tlstUsers.FocusedNode.SetValue("tcolDisabled", ("Yes"))
                End If
                DirectCast(tlstUsers.FocusedNode.Tag, DataRow)("IsDisabled") = Not GetIsDisabled
            End If
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, MsgCaption, Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub frmMgtUsers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DisplayUsers()
    End Sub

    Private Sub DisplayUsers()

        Try
            ' BeginUnboundLoad comes before clearing and appending so the node changes are batched
            ' until EndUnboundLoad below.
            tlstUsers.BeginUnboundLoad()
            tlstUsers.ClearNodes()

            Dim objUsers As New busUsers
            Dim tblUsers As New DataTable

            ' GetUsers fills the passed table; an empty table leaves the list with no nodes.
            objUsers.GetUsers(tblUsers)

            Dim tlnRoot As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
            Dim tlnUser As DevExpress.XtraTreeList.Nodes.TreeListNode

            For Each drwUser As DataRow In tblUsers.Rows
                ' tlnRoot stays Nothing, so every user becomes a top-level node and the list is
                ' flat.
                tlnUser = tlstUsers.AppendNode(Nothing, tlnRoot)
                tlnUser.SetValue(tlstUsers.Columns("tcolUserName"), drwUser("UserName").ToString.Trim)

                If CBool(drwUser("IsDisabled")) Then
                    tlnUser.SetValue(tlstUsers.Columns("tcolDisabled"), ("Yes"))
                Else
                    tlnUser.SetValue(tlstUsers.Columns("tcolDisabled"), ("No"))
                End If

                ' The row kept in Tag is the source for the GetSelected properties, including the
                ' UserID and Password columns that are never displayed.
                tlnUser.Tag = drwUser
            Next
            tlstUsers.EndUnboundLoad()

        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, MsgCaption, Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub tlstUsers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlstUsers.DoubleClick
        Try
            ' to find out where we double clicked on.
            Dim CurrentPoint As Point = tlstUsers.PointToClient(MousePosition)
            ' The screen mouse position is converted to list coordinates and hit-tested, so only
            ' double-clicks on a cell or a node button open the editor, not clicks on headers or
            ' empty space.
            Dim MouseDoubleClick As TreeListHitInfo = tlstUsers.CalcHitInfo(CurrentPoint)
            'got a valid parent
            If MouseDoubleClick.HitInfoType = DevExpress.XtraTreeList.HitInfoType.Cell Or MouseDoubleClick.HitInfoType = DevExpress.XtraTreeList.HitInfoType.Button Then
                ' Guards the property reads inside EditUser, which all dereference FocusedNode.
                If tlstUsers.FocusedNode Is Nothing Then Exit Sub
                EditUser()
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
