' Shows a fixed dialog asking whether to close all cabinets and exit. Exit answers OK, and Cancel
' or Escape answers Cancel. The caller acts on that result.
Imports DevExpress.XtraEditors

''' <summary>
''' Asks before the client exits. OK goes on with the exit; "Don't show this again" sets
''' DontShowExitMessageOnClose, so later exits close at once.
''' </summary>
Public Class frmCloseBox
    Inherits XtraForm

    Friend lblMessage As New LabelControl
    Friend chkDontShowAgain As New CheckEdit
    Friend WithEvents btnOK As New SimpleButton
    Friend btnCancel As New SimpleButton

    Public Sub New()
        Me.Text = GarroLia.Docs.Framework.Core.SharedItems.MsgCaption
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(320, 110)
        lblMessage.Text = "Close all cabinets and exit?"
        lblMessage.SetBounds(12, 12, 296, 20)
        chkDontShowAgain.Text = "Don't show this again"
        chkDontShowAgain.SetBounds(12, 40, 296, 20)
        btnOK.Text = "Exit"
        btnOK.SetBounds(152, 75, 75, 25)
        btnCancel.Text = "Cancel"
        ' Setting DialogResult here is enough to close the dialog, so Cancel needs no click
        ' handler.
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.SetBounds(233, 75, 75, 25)
        Me.Controls.AddRange(New Control() {lblMessage, chkDontShowAgain, btnOK, btnCancel})
        ' Enter triggers Exit, which runs the click handler below.
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' The checkbox is stored only on Exit, and an unchecked box sets the setting back to
        ' False. Cancel leaves the setting unchanged.
        My.Settings.DontShowExitMessageOnClose = chkDontShowAgain.Checked
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
