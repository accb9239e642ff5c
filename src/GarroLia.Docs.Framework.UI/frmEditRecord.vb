Imports GarroLia.Docs.Framework.Core.CommonClasses
Imports GarroLia.Docs.Framework.Business
Imports DevExpress.XtraEditors
Imports GarroLia.Docs.Framework.Core

''' <summary>
''' Renames a stored Document in a modal dialog. The caller sets DocumentInformation before showing
''' it; Load shows the trimmed name, and Edit sends a new Document with the typed name and the
''' original's IDs, extension and path to busDocuments.EditDocument. Only after success is the
''' property replaced and OK returned; Cancel or a failure leaves the original object in place.
''' </summary>
Public Class frmEditRecord

    Private DocumentInfo As Document
    ''' <summary>
    ''' Holds the record being edited on the way in and, after OK, the saved copy on the way out.
    ''' </summary>
    Property DocumentInformation() As Document
        Get
            Return DocumentInfo
        End Get
        Set(ByVal value As Document)
            DocumentInfo = value
        End Set
    End Property

#Region "Form"
    ''' <summary>
    ''' Needs DocumentInformation set before the form loads; any exception here is caught and the
    ''' name box stays empty.
    ''' </summary>
    Private Sub frmEditRecord_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            'Show the Current Document Name
            txtDocumentName.Text = DocumentInfo.Name.Trim()

        Catch ex As Exception

        End Try

    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click


        Try

            'Validate Name entry
            If String.IsNullOrEmpty(txtDocumentName.Text.Trim()) = True Then
                ' A blank or whitespace-only name such as "   " trims to empty, so the message
                ' shows and the dialog stays open.
                XtraMessageBox.Show("Please name the document.", SharedItems.MsgCaption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Exit Sub
            End If

            'Edit
            ' Create Object Variables for the object to be saved and the Document 
            ' Object that will be used by the Business and Data Layer to
            ' Communicate with the Database
            Dim DocumentToEdit As Document = New Document()
            Dim DocumentsBS As busDocuments

            ' Set the Document Object Variables with values to be saved.
            DocumentToEdit.Name = txtDocumentName.Text.Trim
            DocumentToEdit.CabinetID = DocumentInfo.CabinetID
            DocumentToEdit.DocumentID = DocumentInfo.DocumentID
            DocumentToEdit.FolderID = DocumentInfo.FolderID

            DocumentToEdit.Extension = DocumentInfo.Extension
            DocumentToEdit.PathToDocument = DocumentInfo.PathToDocument


            ' Now That All The Object Variables have been set 
            ' Save the Document
            DocumentsBS = New busDocuments()
            ' If this throws, the catch below shows the message, DocumentInformation is not
            ' replaced and DialogResult stays unset, so the dialog remains open.
            DocumentsBS.EditDocument(DocumentToEdit)

            'Set the return values
            DocumentInformation = DocumentToEdit

            'Close Form
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)

        End Try


    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

End Class
