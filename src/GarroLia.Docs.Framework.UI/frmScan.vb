Imports GarroLia.Docs.Framework.Core.CommonClasses
Imports GarroLia.Docs.Framework.Core
Imports DevExpress.XtraEditors

Public Class frmScan
    Dim CabinetID As Integer
    Dim FolderID As Integer
    Dim AttachedToID As Integer
    Dim dtTabs As New DataTable
    ''' <summary>
    ''' Bundles the ids and the trimmed name into one value, so DoWork reads only e.Argument and
    ''' never the form's fields or controls.
    ''' </summary>
    Private Structure BGArgs
        Public CabinetID As Integer
        Public FolderID As Integer
        Public AttachedToID As Integer
        Public DocName As String
        Public Extension As String
    End Structure

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rejects a blank name, hands the worker its inputs, then ends the dialog, which hides the
    ''' form without disposing it, so the form is still there when RunWorkerCompleted fires.
    ''' </summary>
    Private Sub btnScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScan.Click
        Try
            ' A name of only spaces counts as blank, for example "   " trims to "" and stops here.
            If String.IsNullOrEmpty(txtDocumentName.Text.Trim) Then
                XtraMessageBox.Show("Please name the document.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim args As New BGArgs
            args.CabinetID = CabinetID
            args.FolderID = FolderID
            args.AttachedToID = If(chkAttachTo.Checked, AttachedToID, 0)
            args.DocName = txtDocumentName.Text.Trim
            args.Extension = "tif"
            BackgroundWorker1.RunWorkerAsync(args)
            ' Ends ShowDialog as hiding does on Windows; a hidden modal form leaves its owner disabled on Mono.
            Me.DialogResult = DialogResult.Cancel
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' An AttachedToID of 0 means there is no parent, so the checkbox is hidden; any other id loads
    ''' that record to put its trimmed name in the caption.
    ''' </summary>
    Public Sub New(ByVal CabinetID As Integer, ByVal FolderID As Integer, ByVal AttachedToID As Integer)
        InitializeComponent()
        Me.CabinetID = CabinetID
        Me.FolderID = FolderID
        Me.AttachedToID = AttachedToID
        If Me.AttachedToID = 0 Then
            Me.chkAttachTo.Checked = False
            Me.chkAttachTo.Visible = False
        Else
            Dim oBusDocuments As New Business.busDocuments
            Dim AttachedToDocument As Document = oBusDocuments.GetDocumentRecord(AttachedToID)
            Me.chkAttachTo.Text = String.Format("Attach To: {0}", AttachedToDocument.Name.Trim)
            Me.chkAttachTo.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and stores any exception as the result instead of throwing it, so
    ''' RunWorkerCompleted can tell success from failure by the result's type.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            Dim args As BGArgs = CType(e.Argument, BGArgs)
            Dim objDocuments As New Business.busDocuments
            Dim NewDocument As Document = objDocuments.ScanDocument(args.CabinetID, args.FolderID, args.AttachedToID, args.DocName.Trim, SharedItems.UserID)
            e.Result = NewDocument
        Catch ex As Exception
            e.Result = ex
        End Try
    End Sub

    Public Event NewDocCreated(ByVal DocumentID As Integer)
    ''' <summary>
    ''' Shows the stored exception's message or raises NewDocCreated with the new id, and closes the
    ''' form either way, so a listener must subscribe before Scan is clicked.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If TypeOf e.Result Is Exception Then
            XtraMessageBox.Show(CType(e.Result, Exception).Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            RaiseEvent NewDocCreated(CType(e.Result, Document).DocumentID)
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the dialog above other windows only while it is active.
    ''' </summary>
    Private Sub frmScan_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.TopMost = True

    End Sub

    Private Sub frmScan_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.TopMost = False
    End Sub

    ''' <summary>
    ''' Puts the caret in the name box; Enter then clicks Scan, the accept button.
    ''' </summary>
    Private Sub frmScan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDocumentName.Select()
    End Sub
End Class
