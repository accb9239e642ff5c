Imports GarroLia.Docs.Framework.Core
Imports DevExpress.XtraEditors

''' <summary>
''' Dialog that creates a directory document record in the given cabinet and folder, optionally
''' attached to another document. After OK, the caller reads NewDocumentID.
''' </summary>
Public Class frmAddSubFolder
    Inherits System.Windows.Forms.Form

    Dim CabinetID As Integer
    Dim FolderID As Integer
    ''' <summary>
    ''' Set once by the constructor. A value of 0 means there is nothing to attach to, and the Load
    ''' handler acts on that.
    ''' </summary>
    Dim AttachedToID As Integer
    Dim AttachedToName As String

    ''' <summary>
    ''' Holds the id returned by AddDocRecord. It is set only on the path that ends with
    ''' DialogResult OK, and stays 0 otherwise.
    ''' </summary>
    Public NewDocumentID As Integer

    Public Sub New(ByVal CabinetID As Integer, ByVal FolderID As Integer, _
        ByVal AttachedToID As Integer, ByVal AttachedToName As String)
        InitializeComponent()

        'Setup the local variables
        Me.CabinetID = CabinetID
        Me.FolderID = FolderID
        Me.AttachedToID = AttachedToID
        Me.AttachedToName = AttachedToName

    End Sub

    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnCreate.Click

        Try

            'Check that the user has entered a sub folder name
            If String.IsNullOrEmpty(txtNewSubFolderName.Text.Trim) Then
                XtraMessageBox.Show("Please enter a sub folder name.", SharedItems.MsgCaption, _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Exit Sub
            End If

            Dim bus As New Business.busDocuments
            ' The checkbox chooses the AddDocRecord overload. When checked, AttachedToID is passed
            ' as an extra argument; when unchecked, it is left out. All other arguments are the
            ' same in both calls.
            If chkAttachIT.Checked Then
                'Create the sub folder record
                NewDocumentID = bus.AddDocRecord(CabinetID, FolderID, txtNewSubFolderName.Text.Trim, _
                    SharedItems.UserID, "dir", 0, CommonClasses.Document.enumDocumentType.Folder, AttachedToID)
            Else
                'Create the sub folder record
                NewDocumentID = bus.AddDocRecord(CabinetID, FolderID, txtNewSubFolderName.Text.Trim, _
                    SharedItems.UserID, "dir", 0, CommonClasses.Document.enumDocumentType.Folder)
            End If

            ' Reached only after AddDocRecord returns. On an exception the message is shown,
            ' DialogResult is not set, and the user can try again.
            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    Private Sub frmAddSubFolder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An id of 0 disables and unchecks the box, so btnCreate always takes the unattached path.
        ' Any other id starts checked, and the user can still untick it.
        If AttachedToID = 0 Then
            chkAttachIT.Enabled = False
            chkAttachIT.Checked = False
            chkAttachIT.Text = "Attach to: N/A"
        Else
            chkAttachIT.Checked = True
            chkAttachIT.Text = String.Format("Attach to: {0}", Me.AttachedToName.Trim)
        End If

        ' Focuses the name box so the user can type at once. Pressing Enter then runs btnCreate,
        ' because it is the form's AcceptButton.
        txtNewSubFolderName.Select()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
