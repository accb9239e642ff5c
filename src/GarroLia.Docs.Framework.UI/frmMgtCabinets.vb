Imports System.Text
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList.Nodes
Imports GarroLia.Docs.Framework.Core
Imports GarroLia.Docs.Framework.Business

''' <summary>
''' Cabinets are shown as flat rows in tlstCabinets. Each node's Tag carries the CabinetID that the
''' edit and delete actions read back.
''' </summary>
Public Class frmMgtCabinets

  Private Sub frmMgtCabinets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' Showing and repainting the form first lets it appear on screen before the cabinet list is
    ' fetched.
    Me.Show()
    Me.Refresh()
    LoadCabinets()

  End Sub


#Region "General Methods"

  ''' <summary>
  ''' Appends one node per cabinet without clearing existing nodes, so callers must call ClearNodes
  ''' first to avoid duplicates. Any exception ends the load with a message, keeping the nodes added
  ''' so far.
  ''' </summary>
  Private Sub LoadCabinets()
    Try
      ' parentNode stays Nothing, so every cabinet becomes a top-level node.
      Dim parentNode As TreeListNode = Nothing
      Dim cabinetData As New DataTable
      Dim objCabinets As New busCabinets
      ' The empty table is filled by GetCabinetList and then read row by row.
      objCabinets.GetCabinetList(cabinetData)
      Dim childNode As TreeListNode
      For Each row As DataRow In cabinetData.Rows
        childNode = tlstCabinets.AppendNode(Nothing, parentNode)
        ' The keys match the FieldName values set on the two columns in the designer.
        childNode.SetValue("tcolCabinet", row("Name").ToString.Trim)
        childNode.SetValue("tcolContainer", row("ContainerName").ToString.Trim)
        ' The stored CabinetID is what edit and delete pass to the business layer.
        childNode.Tag = CType(row("CabinetID"), Integer)
      Next
    Catch ex As Exception
      XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Try
  End Sub

#End Region

#Region "Control Events"

  Private Sub btnNewCabinet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewCabinet.Click

    Try
      Dim frmCabinet As New frmCreateCabinetWizard
      ' The list is reloaded after the wizard closes, whatever its result.
      frmCabinet.ShowDialog()
      frmCabinet.Dispose()
      tlstCabinets.ClearNodes()
      LoadCabinets()
    Catch ex As Exception
      XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Try

  End Sub

  Private Sub btnEditCabinet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditCabinet.Click

    EditFocusedCabinet()

  End Sub

  Private Sub EditFocusedCabinet()

    Try
      ' With no focused node, nothing is opened.
      If tlstCabinets.FocusedNode Is Nothing Then Exit Sub
      Dim editCabinet As New frmMgtEditCabinet
      editCabinet.CabinetIDProperty = CType(tlstCabinets.FocusedNode.Tag, Integer)
      editCabinet.CabinetNameProperty = tlstCabinets.FocusedNode.GetDisplayText("tcolCabinet").Trim
      ' The list is rebuilt only when the edit dialog returns OK.
      If editCabinet.ShowDialog = DialogResult.OK Then
        tlstCabinets.ClearNodes()
        LoadCabinets()
      End If
      editCabinet.Dispose()
    Catch ex As Exception
      XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Try

  End Sub

  Private Sub btnDeleteCabinet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCabinet.Click

    Try
      ' With no focused node this line throws, and the catch below reports it as a failed delete.
      Dim message As String = "Warning!: Are you sure you wish to delete the selected cabinet " & Chr(34) & tlstCabinets.FocusedNode.GetDisplayText("tcolCabinet").Trim & Chr(34) & "?"
      ' Button2 (No) is the default, so pressing Enter declines.
      If XtraMessageBox.Show(message, SharedItems.MsgCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub
      Dim sb As New StringBuilder
      sb.AppendLine("Last warning.  All data in the selected cabinet will be deleted.")
      sb.AppendLine("Recovery will only be possible from a backup.  Click Ok to confirm")
      sb.AppendLine("the delete.")
      If XtraMessageBox.Show(sb.ToString.Trim, SharedItems.MsgCaption, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then Exit Sub
      Dim cabinet As New busCabinets
      ' Deletes by the CabinetID held in the focused node's Tag.
      cabinet.DeleteCabinet(CType(tlstCabinets.FocusedNode.Tag, Integer))
      ' The node is still in the tree here, so its name can be shown.
      XtraMessageBox.Show("Cabinet " & Chr(34) & tlstCabinets.FocusedNode.GetDisplayText("tcolCabinet").Trim & Chr(34) & " has been deleted.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
      ' The first selected node is removed locally instead of reloading the list.
      tlstCabinets.Nodes.Remove(tlstCabinets.Selection.Item(0))

    Catch ex As Exception
      XtraMessageBox.Show("Cabinet failed to delete.  Error:" & Chr(13) & Chr(10) & ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

  Private Sub tlstCabinets_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlstCabinets.DoubleClick

    ' Double-clicking a row takes the same path as the edit button.
    EditFocusedCabinet()

  End Sub

#End Region

End Class
