Imports System.Data.SqlClient
Imports System.Data
Imports GarroLia.Docs.Framework.Core.CommonClasses
Imports GarroLia.Docs.Framework.Core.CommomStructures

Public Class busFolders

    Public Function GetCabinetFolderCount(ByVal CabinetID As Integer) As Integer
        Dim d As New Data.datFolders
        Return d.GetCabinetFolderCount(CabinetID)
    End Function

    Public Function CreateFolder(ByVal CabinetID As Integer, ByVal IndexInfo As List(Of Folder)) As Integer
        Dim d As New Data.datFolders
        Dim folderid As Integer = d.CreateFolder(CabinetID, Core.SharedItems.UserID, IndexInfo)
        Try
            Dim bc As New busCabinets
            Dim ContainerAbsDirPath As String = bc.GetCabinetContainerPath(CabinetID)
            ContainerAbsDirPath = IO.Path.Combine(ContainerAbsDirPath, "DocContainer\C" & CabinetID.ToString)
            Dim FolderAbsPath As String = IO.Path.Combine(ContainerAbsDirPath, "F" & folderid.ToString)

            'Query the cabinet tabs and auto create directories for all tabs
            Dim bt As New busTabs
            Dim bd As New busDocuments
            Dim dt As New DataTable
            bt.GetTabs(CabinetID, dt)
            For Each dr As DataRow In dt.Rows
                bd.AddDocRecord(CabinetID, folderid, dr("Name").ToString.Trim, Core.SharedItems.UserID, "dir", 0, Document.enumDocumentType.Folder, 0)
            Next

            Dim remoteinstance As busDocumentTransfer = Activator.GetObject(GetType(busDocumentTransfer), Core.SharedItems.GetRemotingPath_DocumentTransfer())
            remoteinstance.CreateFolder(FolderAbsPath)

            Dim ba As New busAudit
            ba.AuditItem(CabinetID, folderid, 0, Core.CommomStructures.AuditItem.Folder, Core.CommomStructures.AuditAction.Create)
        Catch ex As Exception
            Throw
        End Try
        Return folderid
    End Function

    Public Sub GetFolder(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByRef dtFolder As DataTable)

        Dim d As New Data.datFolders
        d.GetFolder(CabinetID, FolderID, dtFolder)

    End Sub

    Public Sub GetFolders(ByVal CabinetID As Integer, ByVal PrimaryIndexID As Integer, ByVal SearchValue As String, ByVal PageNumber As Integer, ByVal PageSize As Integer, ByRef dtFolders As DataTable)

        Dim d As New Data.datFolders
        d.GetFolders(CabinetID, PrimaryIndexID, SearchValue, PageNumber, PageSize, dtFolders)

    End Sub

    Public Sub GetFolders(ByVal CabinetID As Integer, ByVal PrimaryIndexID As Integer, ByVal SearchValue As String, ByVal MaxReturnCount As Integer, ByRef dtFolders As DataTable)

        ''''Getting folders without a page number
        Dim d As New Data.datFolders
        d.GetFolders(CabinetID, PrimaryIndexID, SearchValue, MaxReturnCount, dtFolders)

    End Sub

    Public Sub GetAllFolders(ByVal CabinetID As Integer, ByRef dtFolders As DataTable)

        Dim d As New Data.datFolders
        d.GetAllFolders(CabinetID, dtFolders)

    End Sub

    Public Sub EditFolder(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal IndexInfo As List(Of FolderIndex))
        Dim d As New Data.datFolders
        d.EditFolder(CabinetID, FolderID, Core.SharedItems.UserID, IndexInfo)
    End Sub

    Public Function DeleteFolder(ByVal CabinetID As Integer, ByVal FolderID As Integer) As Boolean
        'Remove all documents and files in the folder
        Dim bd As New busDocuments
        Dim dt As New DataTable
        bd.GetDocumentRecords(CabinetID, FolderID, dt)
        Dim doc As New Document
        For Each dr As DataRow In dt.Rows
            doc = New Document
            doc.CabinetID = CabinetID
            doc.DocumentID = CInt(dr.Item("DocumentID"))
            doc.FolderID = FolderID
            doc.Extension = dr.Item("Extension").ToString.Trim

            bd.DeleteDocument(doc)
        Next

        Dim ba As New busAudit
        ba.AuditItem(CabinetID, FolderID, 0, Core.CommomStructures.AuditItem.Folder, Core.CommomStructures.AuditAction.Delete)

        Dim d As New Data.datFolders
        If d.DeleteFolder(CabinetID, FolderID) > 0 Then
            Dim bc As New busCabinets
            Dim cabinetdir As String = bc.GetCabinetContainerPath(CabinetID)
            Dim strFolderPath As String = String.Empty
            strFolderPath = IO.Path.Combine(cabinetdir, "DocContainer\C" & CabinetID.ToString)
            strFolderPath = IO.Path.Combine(strFolderPath, "F" & FolderID.ToString)

            Dim remoteinstance As busDocumentTransfer = Activator.GetObject(GetType(busDocumentTransfer), Core.SharedItems.GetRemotingPath_DocumentTransfer())
            remoteinstance.DeleteFolder(strFolderPath)


            Return True
        End If
    End Function

End Class
