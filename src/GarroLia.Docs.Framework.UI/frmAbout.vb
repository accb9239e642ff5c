' Shows a small fixed dialog with the program caption and, below it, the running application's
' version number.
Imports DevExpress.XtraEditors

''' <summary>Names the program and its version.</summary>
Public Class frmAbout
    Inherits XtraForm

    Friend lblAbout As New LabelControl
    Friend btnOK As New SimpleButton

    Public Sub New()
        Me.Text = "About " & Core.SharedItems.MsgCaption
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ClientSize = New Size(320, 110)
        lblAbout.Text = Core.SharedItems.MsgCaption & Environment.NewLine & "Version " & My.Application.Info.Version.ToString
        lblAbout.SetBounds(20, 20, 280, 50)
        btnOK.Text = "OK" : btnOK.DialogResult = DialogResult.OK : btnOK.SetBounds(233, 75, 75, 25)
        Me.Controls.AddRange(New Control() {lblAbout, btnOK})
        ' OK is both the accept and the cancel button, so Enter and Escape close the dialog alike.
        Me.AcceptButton = btnOK : Me.CancelButton = btnOK
    End Sub

End Class
