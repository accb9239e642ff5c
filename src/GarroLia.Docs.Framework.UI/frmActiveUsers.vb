''' <summary>
''' Lists the users connected to the document server by asking a remoted busDocumentTransfer object
''' for a table of them. Each table row becomes one flat row in the tree list. The Refresh button
''' reruns the public DisplayActiveUsers, which a caller can also use for the first fill.
''' </summary>
Public Class frmActiveUsers

    Private Sub SimpleButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton1.Click
        Me.DisplayActiveUsers()
    End Sub

    Public Sub DisplayActiveUsers()
        Try
            ' Clearing first makes each refresh replace the list instead of appending to it.
            Me.TreeList1.ClearNodes()

            ' This only builds a proxy from the shared remoting path, without contacting the
            ' server. Connection failures therefore surface at GetActiveUsrs.
            Dim objDocumentTransfer As GarroLia.Docs.Framework.Business.busDocumentTransfer = _
            Activator.GetObject(GetType(GarroLia.Docs.Framework.Business.busDocumentTransfer), GarroLia.Docs.Framework.Core.SharedItems.GetRemotingPath_DocumentTransfer)

            Dim dtUsers As DataTable

            dtUsers = objDocumentTransfer.GetActiveUsrs

            Dim pNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
            Dim cNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing

            For Each drUsers As DataRow In dtUsers.Rows
                ' pNode is never assigned, so every row is a root node and the list stays flat.
                cNode = Me.TreeList1.AppendNode(Nothing, pNode)
                cNode.SetValue("tcolUniqueID", drUsers("UniqueID").ToString.Trim)
                cNode.SetValue("tcolUserName", drUsers("UserName").ToString.Trim)
                cNode.SetValue("tcolComputerIP", drUsers("ComputerIP").ToString.Trim)
                cNode.SetValue("tcolComputerName", drUsers("ComputerName").ToString.Trim)
                ' A TimeStamp that CDate cannot convert stops the loop, and the rows already added
                ' remain.
                cNode.SetValue("tcolTimeStamp", CDate(drUsers("TimeStamp")))

            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
