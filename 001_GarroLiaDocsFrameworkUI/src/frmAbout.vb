Imports DevExpress.XtraEditors

''' <summary>Names the program and its version.</summary>
Public Class frmAbout
    Inherits XtraForm

    Friend lblAbout As New LabelControl

    Public Sub New()
        Me.Text = "About " & Core.SharedItems.MsgCaption
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ClientSize = New Size(320, 90)
        lblAbout.Text = Core.SharedItems.MsgCaption & Environment.NewLine & "Version " & My.Application.Info.Version.ToString
        lblAbout.SetBounds(20, 20, 280, 50)
        Me.Controls.Add(lblAbout)
    End Sub

End Class
