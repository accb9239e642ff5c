''' <summary>
''' Code-behind for the New Document dialog; handles the Create button's click.
''' </summary>
Public Class frmNewDocumentSimple

    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click

    End Sub
End Class
