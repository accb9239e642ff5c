Imports DevExpress.XtraTreeList
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports GarroLia.Docs.Framework.Business
Imports GarroLia.Docs.Framework.Core
Imports System.Text
Imports GarroLia.Docs.Framework.Core.CommonClasses

Public Class frmCabinetSearch

    ''' <summary>
    ''' Reads the CabinetID that GetCabinets stored in each selected node's Tag, in selection
    ''' order. An empty selection gives an empty list, which BuildSQLStatement treats as "no
    ''' cabinet filter".
    ''' </summary>
    Private Function GetCabinetsToSearch() As List(Of Integer)
        Dim oCabinetKeys As New List(Of Integer)
        For i As Integer = 0 To tlstSearchCabinets.Selection.Count - 1
            oCabinetKeys.Add(CInt(tlstSearchCabinets.Selection(i).Tag))
        Next
        Return oCabinetKeys
    End Function

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Search()
    End Sub

    ''' <summary>
    ''' Builds the query text that Search runs. The joins supply the CreatedUserName and
    ''' CabinetName columns that Search reads from each row.
    ''' </summary>
    Private Function BuildSQLStatement() As String

        Dim oCabinetKeys As List(Of Integer) = GetCabinetsToSearch()
        Dim strReturn As New StringBuilder
        With strReturn

            .Append("SELECT Documents.*, Accounts.UserName AS CreatedUserName, Cabinets.Name AS CabinetName ")
            .Append("FROM DOCUMENTS ")
            .Append("Left Outer Join Cabinets On Documents.CabinetID = Cabinets.CabinetID ")
            .Append("Left Outer Join Accounts On Documents.CreatedBy = Accounts.UserID ")

            ' The trimmed name is matched anywhere in Documents.Name. Single quotes are
            ' doubled so that a name such as O'Brien stays inside the literal.
            .Append("WHERE (Documents.Name LIKE '%" & txtDocumentName.Text.Trim.Replace("'", "''") & "%')")

            ' With no cabinets selected, no CabinetID condition is added, so every cabinet is
            ' searched.
            If oCabinetKeys.Count <> 0 Then
                ' A single key needs no parentheses. Several keys become one bracketed OR
                ' group: keys 3, 7, 9 give " AND (Documents.CabinetID = 3 OR
                ' Documents.CabinetID = 7 OR Documents.CabinetID = 9)". The first pass opens
                ' the bracket and the last pass closes it.
                If oCabinetKeys.Count = 1 Then
                    .Append(" AND Documents.CabinetID = " & oCabinetKeys(0).ToString)
                Else
                    For i As Integer = 0 To oCabinetKeys.Count - 1
                        If i = 0 Then
                            .Append(" AND (Documents.CabinetID = " & oCabinetKeys(i).ToString & " OR ")
                        ElseIf i = oCabinetKeys.Count - 1 Then
                            .Append("Documents.CabinetID = " & oCabinetKeys(i).ToString & ")")
                        Else
                            .Append("Documents.CabinetID = " & oCabinetKeys(i).ToString & " OR ")
                        End If
                    Next
                End If
            End If


        End With
        Return strReturn.ToString
    End Function

    ''' <summary>
    ''' Checks the input, runs the query, and fills tlstDocuments with one flat row per
    ''' document, keeping a Document object in each row's Tag for OpenDocument.
    ''' </summary>
    Private Sub Search()
        tlstDocuments.BeginUnboundLoad()
        Try
            'start the cursor
            Me.Cursor = Cursors.WaitCursor

            'Check if they enter any text
            If String.IsNullOrEmpty(txtDocumentName.Text.Trim) Then
                ' The cursor is reset here because the early exit skips the wait. The Finally
                ' block still rewrites lblResults, counting whatever rows the previous search
                ' left in the list.
                Me.Cursor = Cursors.Default
                XtraMessageBox.Show("Please enter something to search for.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Old results are cleared only after the input check passes, so an empty entry
            ' keeps the last results visible.
            tlstDocuments.ClearNodes()

            Dim oDocs As New busOther
            Dim dtblData As New DataTable

            'get the documents from the documents table
            oDocs.DoGenericSQLFillDatatable(BuildSQLStatement, dtblData)

            Dim oCurrentSubFolderNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
            Dim oCurrentRootFolderNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing

            For Each drRows As DataRow In dtblData.Rows
                ' oCurrentRootFolderNode is never assigned, so every document is added at top
                ' level and the tree acts as a flat list.
                oCurrentSubFolderNode = tlstDocuments.AppendNode(Nothing, oCurrentRootFolderNode)
                Dim oDocument As New Document

                oCurrentSubFolderNode.SetValue("tcolCabinetName", drRows.Item("CabinetName").ToString.Trim)
                oCurrentSubFolderNode.SetValue("tcolDocName", drRows.Item("Name").ToString.Trim)

                ' FileSize is converted to Double and turned into display text by busOther.
                oCurrentSubFolderNode.SetValue("tcolFileSize", oDocs.GetFileSizeString(CDbl(drRows.Item("FileSize"))))
                ' The date is stored as formatted text in month-day-year form, not as a date
                ' value.
                oCurrentSubFolderNode.SetValue("tcolCreatedOn", CDate(drRows.Item("CreatedOn")).ToString("MM-dd-yyyy"))
                oCurrentSubFolderNode.SetValue("tcolCreatedBy", drRows.Item("CreatedUserName").ToString.Trim)

                With oDocument
                    .CabinetID = CInt(drRows("CabinetID"))
                    .FolderID = CInt(drRows("FolderID"))
                    .DocumentID = CInt(drRows("DocumentID"))
                    .Extension = drRows("Extension").ToString.Trim
                    .Name = drRows("Name").ToString.Trim
                    .CheckedOut = CBool(drRows("CheckedOut"))
                    ' These fields are what OpenDocument needs to build the local file name or
                    ' to fetch the document.
                    .CheckedOutByUserID = CInt(drRows("CheckedOutBy"))
                End With

                ' GetSelectedDocumentInfo reads this object back from the focused row.
                oCurrentSubFolderNode.Tag = oDocument

                ' Checked-out documents always show state image 1. Other documents get an
                ' index chosen from their extension.
                If oDocument.CheckedOut Then
                    oCurrentSubFolderNode.StateImageIndex = 1
                Else
                    oCurrentSubFolderNode.StateImageIndex = oDocs.GetImageIndex(oDocument.Extension)
                End If
            Next

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            tlstDocuments.EndUnboundLoad()
            ' Selecting nothing or selecting every cabinet both count as searching all
            ' cabinets, because in both cases no row is excluded.
            If tlstSearchCabinets.Selection.Count = 0 Or tlstSearchCabinets.Selection.Count = tlstSearchCabinets.AllNodesCount Then
                lblResults.Text = String.Format("Searching ALL Cabinets.  Search returned {0} result(s).", tlstDocuments.AllNodesCount.ToString)
            Else
                lblResults.Text = String.Format("Searching selected cabinets.  Search returned {0} result(s).", tlstDocuments.AllNodesCount.ToString)
            End If

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmCabinetSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetCabinets()
    End Sub


    ''' <summary>
    ''' Fills the cabinet picker with one top-level row per cabinet. On an error the message is
    ''' shown and the list stays as far as it got.
    ''' </summary>
    Private Sub GetCabinets()
        Try
            Dim oCurrentSubFolderNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
            Dim oCurrentRootFolderNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
            Dim dtblData As New DataTable
            Dim oCabinets As New busCabinets
            tlstSearchCabinets.BeginUnboundLoad()
            oCabinets.GetCabinetList(dtblData)
            For Each drRows As DataRow In dtblData.Rows
                oCurrentSubFolderNode = tlstSearchCabinets.AppendNode(Nothing, oCurrentRootFolderNode)
                oCurrentSubFolderNode.SetValue("tcolCabinetNameOnList", drRows.Item("Name").ToString.Trim)
                ' The CabinetID goes into the Tag as an Integer, which GetCabinetsToSearch
                ' reads back with CInt.
                oCurrentSubFolderNode.Tag = CInt(drRows.Item("CabinetID"))
            Next
            tlstSearchCabinets.EndUnboundLoad()
            ' The list starts with nothing selected, so by default a search covers all
            ' cabinets.
            tlstSearchCabinets.Selection.Clear()
        Catch ex As Exception
            tlstSearchCabinets.EndUnboundLoad()
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub barbtnOpenDocuments_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnOpenDocuments.ItemClick
        OpenDocument()
    End Sub

    ''' <summary>
    ''' Uses the focused row only. Even with several rows selected, just one document is
    ''' returned. The exception is caught and shown by OpenDocument.
    ''' </summary>
    Public Function GetSelectedDocumentInfo() As Document
        If tlstDocuments.FocusedNode IsNot Nothing Then
            Return CType(tlstDocuments.FocusedNode.Tag, Document)
        End If
        Throw New Exception("No document selected.")
    End Function

    ''' <summary>
    ''' The inner Try shows any failure to the user. The outer Finally clears the status text
    ''' and cursor whether opening worked or not.
    ''' </summary>
    Private Sub OpenDocument()
        Try
            Try
                'start the cursor
                Me.Cursor = Cursors.WaitCursor

                lblResults.Text = "Please Wait.  Getting Document."
                ' Update forces an immediate repaint, because the UI thread stays busy
                ' fetching the file until this method ends.
                lblResults.Update()

                Dim oDocs As New busDocuments

                'get the document object;
                Dim oDocument As Document = GetSelectedDocumentInfo()

                Dim strFolderPath As String
                Dim strCorrectNameAndExt As String

                'this will be the file path and name of the file.
                Dim strFilePathAndName As String

                'if the document is checked out by the current user, then open the
                'file from their local applicationdata folder
                If oDocument.CheckedOut AndAlso oDocument.CheckedOutByUserID = SharedItems.UserID Then
                    'Changed the file name to include the "C" and the "D" in the file name
                    strCorrectNameAndExt = "C" & oDocument.CabinetID.ToString & "D" & oDocument.DocumentID.ToString & "." & oDocument.Extension.Trim
                    ' A checked-out document is looked for in the user's application data
                    ' folder under a name built from its cabinet and document IDs. For
                    ' example, cabinet 4, document 120, extension docx gives C4D120.docx.
                    strFolderPath = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "GarroLiaDocs")
                    strFilePathAndName = System.IO.Path.Combine(strFolderPath, strCorrectNameAndExt)

                    'if the file is NOT found, then pull it from the data layer
                    If System.IO.File.Exists(strFilePathAndName.Trim) = False Then
                        ' When no local copy exists, the document is fetched as the Preview
                        ' type instead of the View type used below.
                        strFilePathAndName = oDocs.GetDocument(oDocument, busDocuments.GetDocumentType.Preview)
                    End If
                Else
                    'if the document is NOT checked out to the current user, get it from the data layer
                    strFilePathAndName = oDocs.GetDocument(oDocument, busDocuments.GetDocumentType.View)
                End If

                'open the file associated with that extension
                System.Diagnostics.Process.Start(strFilePathAndName)

            Catch ex As Exception
                Me.Cursor = Cursors.Default
                XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Finally
            lblResults.Text = String.Empty
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Clears the placeholder text the designer gives lblResults, so the label stays empty
    ''' until a search or an open writes to it.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblResults.Text = String.Empty

    End Sub

    ''' <summary>
    ''' The designer sets this item's visibility to Never, so the handler runs only if that
    ''' setting is changed. It opens frmFullTextSearch as a modal dialog.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        Try
            Dim frmSearch As New frmFullTextSearch()
            frmSearch.ShowDialog()

        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
End Class
