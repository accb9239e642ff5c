Imports DevExpress.XtraTreeList

''' <summary>
''' On load, adds one note named "Test" with the first ImageList1 image as its icon.
''' </summary>
Public Class ucFolderNotes

    Private Sub ucFolderNotes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim newNote As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim initNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
        ' A Nothing parent puts the node at the top level.
        newNote = tlstFolders.AppendNode(Nothing, initNode)
        newNote.SetValue("tcolNoteName", "Test")
        newNote.StateImageIndex = 0

    End Sub
End Class
