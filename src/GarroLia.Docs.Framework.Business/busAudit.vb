Imports GarroLia.Docs.Framework.Core

''' <summary>Records who created or deleted which folder or document, and when.</summary>
Public Class busAudit

    Public Sub AuditItem(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal DocumentID As Integer, ByVal Item As CommomStructures.AuditItem, ByVal Action As CommomStructures.AuditAction)
        Call New Data.datAudit().AddAuditItem(CabinetID, FolderID, DocumentID, Item, Action, SharedItems.UserID)
    End Sub

End Class
