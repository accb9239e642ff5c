Imports GarroLia.Docs.Framework.Core

''' <summary>
''' Lists storage containers in a flat tree list and lets the user add or edit them through a
''' generic two-field dialog, saving changes through busCabinets. Loading, adding and editing all
''' end in GetContainers, which appends one root node per container row and stores its ContainerID
''' in the node's Tag. Editing reads the focused node's displayed name, path and Tag, so it relies
''' on those values being set by GetContainers. Add and edit clear the nodes before reloading
''' because GetContainers only appends.
''' </summary>
Public Class frmMgtContainers


    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        Try
            Dim UI As New frmGenericAddEdit
            UI.FormTextProperty = "Add New Container"
            UI.LabelDescriptionProperty = "Container Name"
            UI.LabelDescription2Property = "Pick Container Location"
            UI.OkButtonTextProperty = "Add Container"

            If UI.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim objCabinets As New Business.busCabinets
                ' If the save throws, the Catch below shows the message and the nodes are never
                ' cleared, so the list stays as it was.
                objCabinets.AddContainer(UI.UserInputProperty.Trim, UI.UserInput2Property.Trim)
                ' Needed because GetContainers appends; without clearing, every container would
                ' appear twice after a save.
                tlstContainers.ClearNodes()
                GetContainers()
            End If

        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub EditContainer()
        Try
            If tlstContainers.FocusedNode IsNot Nothing Then
                ' Cancelling this warning exits before the dialog opens, so nothing is changed.
                If DevExpress.XtraEditors.XtraMessageBox.Show("Changing the container directory path will break the database link to the files.  Proceed with caution.", SharedItems.MsgCaption, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
                    Dim UI As New frmGenericAddEdit
                    UI.FormTextProperty = "Edit Container"
                    UI.LabelDescriptionProperty = "Edit Container Name"
                    UI.LabelDescription2Property = "Edit Container Location"
                    UI.OkButtonTextProperty = "Edit Container"

                    ' The dialog is prefilled with the trimmed values shown in the row, so the
                    ' user edits the current name and path rather than typing them again.
                    UI.UserInputProperty = tlstContainers.FocusedNode.GetDisplayText("tcolName").Trim
                    UI.UserInput2Property = tlstContainers.FocusedNode.GetDisplayText("tcolDirectory").Trim
                    If UI.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim objCabinets As New Business.busCabinets
                        ' The Tag holds the ContainerID that GetContainers stored as an Integer,
                        ' and it identifies the record to update.
                        objCabinets.EditContainer(CType(tlstContainers.FocusedNode.Tag, Integer), UI.UserInputProperty.Trim, UI.UserInput2Property.Trim)
                        tlstContainers.ClearNodes()
                        GetContainers()
                    End If
                End If
            Else
                DevExpress.XtraEditors.XtraMessageBox.Show("Please pick a container to edit.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        EditContainer()
    End Sub

    ''' <summary>
    ''' The list is empty when the form loads, so no clearing is needed before this first fill.
    ''' </summary>
    Private Sub ucMgtContainers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetContainers()
    End Sub


    Private Sub GetContainers()
        ' An error on any row stops loading with a message and leaves the nodes appended up to
        ' that point.
        Try
            Dim _dtContainers As New DataTable
            Dim objCabinets As New Business.busCabinets
            ' GetContainerList fills the table passed to it instead of returning one.
            objCabinets.GetContainerList(_dtContainers)

            Dim parent As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
            Dim childnode As DevExpress.XtraTreeList.Nodes.TreeListNode

            For Each _Row As DataRow In _dtContainers.Rows
                ' A Nothing parent makes every row a root node, so the list is flat.
                childnode = Me.tlstContainers.AppendNode(Nothing, parent)
                childnode.SetValue("tcolName", _Row("Name").ToString.Trim)
                childnode.SetValue("tcolDirectory", _Row("DirectoryPath").ToString.Trim)
                childnode.Tag = CType(_Row("ContainerID"), Integer)
            Next
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    Private Sub tlstContainers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlstContainers.DoubleClick
        Try
            ' MousePosition is in screen coordinates, so it is converted to the tree's client
            ' coordinates before the hit test.
            Dim p As Point = tlstContainers.PointToClient(MousePosition)
            Dim hit As DevExpress.XtraTreeList.TreeListHitInfo = Me.tlstContainers.CalcHitInfo(p)

            ' Only double-clicks on a cell or a node button open the editor. Double-clicks on
            ' headers or empty space do nothing.
            If hit.HitInfoType = DevExpress.XtraTreeList.HitInfoType.Cell Or hit.HitInfoType = DevExpress.XtraTreeList.HitInfoType.Button Then
                If tlstContainers.FocusedNode IsNot Nothing Then
                    EditContainer()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
