Imports DevExpress.XtraEditors
Imports GarroLia.Docs.Framework.Core

''' <summary>
''' Each of the four page fields stays Nothing until its button is first clicked. After that the
''' field holds the page so later clicks reuse it. All pages share pnlMain, so the last page brought
''' to front is the one visible.
''' </summary>
Public Class frmManagement

    Private IContainers As frmMgtContainers
    Private ICabinets As frmMgtCabinets
    Private IUsers As frmMgtUsers
    Private IActiveUsers As frmActiveUsers

    Private Sub btnContainers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContainers.Click
        Try
            ' Checking IsDisposed as well as Nothing means a page that was closed is built again,
            ' instead of being re-added to pnlMain as a disposed form.
            If IContainers Is Nothing OrElse IContainers.IsDisposed Then
                IContainers = New frmMgtContainers
                ' A Form must stop being top-level before it can be added to another control's
                ' Controls collection; adding a top-level form raises an exception.
                IContainers.TopLevel = False
                IContainers.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                ' Every page fills pnlMain, so the pages stack on top of each other and on top of
                ' LabelControl1. Z-order alone decides which one shows.
                IContainers.Dock = DockStyle.Fill
                pnlMain.Controls.Add(IContainers)
                IContainers.Show()
                ' A newly added control is not guaranteed to be on top of the pages already in
                ' pnlMain, so it is raised explicitly.
                IContainers.BringToFront()
            Else
                IContainers.BringToFront()
            End If
        Catch ex As Exception
            ' Any failure while building or showing the page reaches the user as the exception
            ' text, with an Information icon rather than an error icon.
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnCabinets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCabinets.Click
        Try
            If ICabinets Is Nothing OrElse ICabinets.IsDisposed Then
                ICabinets = New frmMgtCabinets
                ICabinets.TopLevel = False
                ICabinets.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                ICabinets.Dock = DockStyle.Fill
                pnlMain.Controls.Add(ICabinets)
                ICabinets.Show()
                ICabinets.BringToFront()
            Else
                ICabinets.BringToFront()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUsers.Click
        Try
            If IUsers Is Nothing OrElse IUsers.IsDisposed Then
                IUsers = New frmMgtUsers
                IUsers.TopLevel = False
                IUsers.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                IUsers.Dock = DockStyle.Fill
                pnlMain.Controls.Add(IUsers)
                IUsers.Show()
                IUsers.BringToFront()
            Else
                IUsers.BringToFront()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnActiveUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActiveUsers.Click
        Try
            If IActiveUsers Is Nothing OrElse IActiveUsers.IsDisposed Then
                IActiveUsers = New frmActiveUsers
                IActiveUsers.TopLevel = False
                IActiveUsers.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                IActiveUsers.Dock = DockStyle.Fill
                pnlMain.Controls.Add(IActiveUsers)
                IActiveUsers.Show()
                IActiveUsers.BringToFront()
            Else
                IActiveUsers.BringToFront()
            End If
            ' Unlike the other pages, this call runs on every click, both on first creation and on
            ' reuse.
            IActiveUsers.DisplayActiveUsers()
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnAudit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAudit.Click

    End Sub
End Class
