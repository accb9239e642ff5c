Imports DevExpress.XtraEditors
Imports GarroLia.Docs.Framework.Business
Imports GarroLia.Docs.Framework.Core

''' <summary>
''' Shows the name, size and server timestamps of the document given to the constructor; all of this
''' data is read once, when the form loads.
''' </summary>
Public Class frmDocProperties
    ''' <summary>
    ''' Set only by the constructor; the Load handler reads it without checking for Nothing.
    ''' </summary>
    Dim DocInfo As CommonClasses.Document

    '************************************************************************************************
    '* Name: btnClose_Click
    '*
    '* Purpose: This function closes the properties dialog
    '*
    '* Input: Sender object, EventArgs e
    '*
    '* Returns: none
    '*
    '************************************************************************************************

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    '************************************************************************************************
    '* Name: frmDocProperties_New
    '*
    '* Purpose: This function initialises the form
    '*
    '* Input: CommonClases.Document
    '*
    '* Returns:  none
    '*
    '************************************************************************************************

    Public Sub New(ByVal DocInfo As CommonClasses.Document)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Kept for the Load handler, which builds the server file path from its CabinetID,
        ' FolderID, DocumentID and Extension.
        Me.DocInfo = DocInfo
    End Sub

    '************************************************************************************************
    '* Name: frmDocProperties_Load
    '*
    '* Purpose: This function will fill the form with data
    '*
    '* Input: Sender object, EventArgs e
    '*
    '* Returns: none
    '*
    '************************************************************************************************

    Private Sub frmDocProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failure here, such as the cabinet lookup, the remote call or a missing file, ends in
        ' a message box, and labels not yet set keep their designer text.
        Try
            Dim DocTransfer As busDocumentTransfer
            Dim Path As String
            Dim OSDocPath As String
            Dim OSFolderPath As String
            Dim SerPath As String
            Dim CabBus As New busCabinets
            Dim FI As IO.FileInfo
            Dim SizeKB As Decimal

            'Get the cabinet path
            Path = CabBus.GetCabinetContainerPath(DocInfo.CabinetID)

            'Build paths on server
            Path = IO.Path.Combine(Path, "DocContainer\C" & DocInfo.CabinetID.ToString)
            OSFolderPath = IO.Path.Combine(Path, "F" & DocInfo.FolderID.ToString)
            ' For cabinet 5, folder 12, document 40 and extension " pdf", the file becomes
            ' <container>\DocContainer\C5\F12\C5D40.pdf.
            SerPath = "C" & DocInfo.CabinetID.ToString & "D" & DocInfo.DocumentID.ToString & "." & DocInfo.Extension.Trim
            OSDocPath = IO.Path.Combine(OSFolderPath, SerPath)

            'Get remoting object
            ' Activator.GetObject only builds a proxy for the configured URL, so connection errors
            ' show up at the GetFileInfo call.
            DocTransfer = CType(System.Activator.GetObject(GetType(busDocumentTransfer), SharedItems.GetRemotingPath_DocumentTransfer), busDocumentTransfer)

            'Get file info
            FI = DocTransfer.GetFileInfo(OSDocPath)

            'Set screen fields
            Me.lblName.Text = DocInfo.Name.Trim
            ' The unit is chosen from the rounded KB value: 500,000 bytes gives 488.3 KB, while
            ' 2,000,000 bytes gives 1953.1, which is over 999, so it shows as 1.9 MB.
            SizeKB = Math.Round(FI.Length / 1024, 1)
            If SizeKB <= 999 Then
                Me.lblSize.Text = Math.Round(FI.Length / 1024, 1).ToString.Trim & " KB"
            Else
                Me.lblSize.Text = Math.Round(FI.Length / 1024 / 1024, 1).ToString.Trim & " MB"
            End If
            ' Times are formatted with the current culture's default date and time pattern.
            Me.lblCreatedOn.Text = FI.CreationTime.ToString
            Me.lblModifiedOn.Text = FI.LastWriteTime.ToString
            Me.lblAccessedOn.Text = FI.LastAccessTime.ToString

        Catch ex As Exception
            ' The form still opens after this message, showing whatever was filled in.
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub
End Class
