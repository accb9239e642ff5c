Imports GarroLia.Docs.Framework.Core


Public Class frmFullTextSearch

    ''' <summary>
    ''' Sends the trimmed path in TextBox1 to the remote document transfer object and shows the
    ''' returned text in RichTextBox1. Any failure is caught and shown in a message box, so the
    ''' window stays open.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try

            ' Activator.GetObject only builds a proxy for this type at the configured remoting
            ' URL. The server is first contacted by GetTextFromFile, so connection errors are
            ' raised there and reach the Catch.
            Dim objRemote As Business.busDocumentTransfer

            'Call the GetObject method on the remote type.
            objRemote = CType(Activator.GetObject(GetType(Business.busDocumentTransfer), Core.SharedItems.GetRemotingPath_DocumentTransfer), Business.busDocumentTransfer)

            RichTextBox1.Text = objRemote.GetTextFromFile(TextBox1.Text.Trim)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
