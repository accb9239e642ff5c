' Deletes an imported document and then its folder, and checks the Audit table for that cabinet.
' The table must hold exactly three rows in AuditID order: the folder's creation, the document's
' deletion and the folder's deletion.
Imports GarroLia.Docs.Framework.Core.CommomStructures

''' <summary>The Audit rows busFolders and busDocuments write, read as frmCabinetSearch reads tables.</summary>
<Collection("Server")>
Public Class AuditTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the shared server is ensured before every test
    ''' in the class.
    ''' </summary>
    Public Sub New()
        ServerFixture.Ensure()
    End Sub

    <Fact>
    Public Sub FolderAdditionsAndDeletesAndDocumentDeletesAreAudited()
        Dim cab As Integer = TestData.NewCabinet("Audited")
        Dim folder As Integer = FolderTests.NewFolder(cab, "Audited")
        Dim id As Integer = DocumentTests.Import(cab, folder, 10)
        Dim bd As New busDocuments
        bd.DeleteDocument(bd.GetDocumentRecord(id))
        Call New busFolders().DeleteFolder(cab, folder)
        Dim dt As New DataTable
        ' DocumentID IN (0, id) keeps the folder rows, which carry DocumentID 0, together with
        ' this document's row, and leaves out other document rows of the cabinet.
        Call New busOther().DoGenericSQLFillDatatable("SELECT * FROM Audit WHERE CabinetID = " & cab & " AND DocumentID IN (0, " & id & ") ORDER BY AuditID", dt)
        Dim expected = {(AuditItem.Folder, AuditAction.Create, 0), (AuditItem.Document, AuditAction.Delete, id), (AuditItem.Folder, AuditAction.Delete, 0)}
        ' Each row is compared as one string of item type, action, document, folder and user, so
        ' the count and the order must both match. Every row must carry the folder's ID and the
        ' fixture's UserID.
        Assert.Equal(expected.Select(Function(a) $"{CInt(a.Item1)} {CInt(a.Item2)} {a.Item3} {folder} {SharedItems.UserID}"),
                     dt.Rows.Cast(Of DataRow).Select(Function(r) $"{r("ItemType")} {r("ActionType")} {r("DocumentID")} {r("FolderID")} {r("UserID")}"))
    End Sub

End Class
