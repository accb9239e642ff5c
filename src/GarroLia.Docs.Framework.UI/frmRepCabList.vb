Imports System.ComponentModel
Imports GarroLia.Docs.Framework.Business
Imports GarroLia.Docs.Framework.Core
Imports DevExpress.XtraEditors

''' <summary>
''' Shows each container as a root node with its cabinets as child nodes. Shown modally, the caller
''' reads GetSeletedCabinetID after OK. Shown modeless, the caller handles OpenCabinet instead.
''' </summary>
Public Class frmRepCabList
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Raised only when the form is modeless and a cabinet node (level 1) is double-clicked. The
    ''' argument is that node's Tag.
    ''' </summary>
    Public Delegate Sub OpenCabinetEventHandler(ByVal CabinetID As Integer)
    Public Event OpenCabinet As OpenCabinetEventHandler

    ''' <summary>
    ''' Makes one GetContainerList call, then one GetCabinetList call for each container row. Nodes
    ''' are only appended, never cleared, so a second call adds a second copy of every node.
    ''' </summary>
    Public Sub LoadItems()
        Try
            'Define the business object
            Dim busCabinets As New busCabinets

            'Define the new row
            Dim newRowCab, newRowFold As DevExpress.XtraTreeList.Nodes.TreeListNode

            Dim dtReturn As DataTable
            Dim dr As DataRow

            ' Bracketing the appends with BeginUnboundLoad and EndUnboundLoad lets the tree list
            ' defer its updates until every node is added; the Catch ends the load on an error.
            tlstItems.BeginUnboundLoad()

            'Get a list of all the folders and cabinets in the folder that the user has access to
            dtReturn = New DataTable
            busCabinets.GetContainerList(dtReturn)

            ' Never assigned, so it stays Nothing and AppendNode places every container at the
            ' root, level 0.
            Dim newRowCon As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing

            For Each drCon As DataRow In dtReturn.Rows
                'Insert the Cabinet into the treelist
                newRowFold = tlstItems.AppendNode(Nothing, newRowCon)

                'Set the value of the new cabinet row
                newRowFold.SetValue("TreeListColumn1", drCon("Name").ToString.Trim)

                Dim dtFolderList As New DataTable
                busCabinets.GetCabinetList(drCon("ContainerID"), dtFolderList)

                For Each dr In dtFolderList.Rows
                    'Insert the Folder (could be a search aswell 
                    newRowCab = tlstItems.AppendNode(Nothing, newRowFold)

                    'Set the value of the new folder row
                    newRowCab.SetValue("TreeListColumn1", dr("Name").ToString.Trim)
                    ' Only cabinet nodes get a Tag. Container nodes keep Tag as Nothing, which
                    ' CInt later turns into 0.
                    newRowCab.Tag = dr("CabinetID")
                Next dr
            Next drCon

            tlstItems.EndUnboundLoad()

            'Expand the tree
            tlstItems.ExpandAll()

        Catch ex As Exception
            tlstItems.EndUnboundLoad()
            XtraMessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub frmRepCabList_Load(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load

        tlstItems.OptionsView.ShowColumns = False

        LoadItems()

    End Sub

    ''' <summary>
    ''' When modal, any double-click closes the form with OK, even on a container node. When
    ''' modeless, only a level 1 cabinet node raises OpenCabinet, and double-clicking a container
    ''' does nothing.
    ''' </summary>
    Private Sub tlstItems_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles tlstItems.DoubleClick

        'Check if the form is open through the OK method
        If Me.Modal Then
            Me.DialogResult = DialogResult.OK
        Else
            If tlstItems.FocusedNode IsNot Nothing AndAlso tlstItems.FocusedNode.Level = 1 Then
                RaiseEvent OpenCabinet(CInt(tlstItems.FocusedNode.Tag))
            End If
        End If

    End Sub

    Public ReadOnly Property GetSeletedCabinetID() As Integer
        Get
            ' Reads the focused node's Tag. If a container node is focused, Tag is Nothing and
            ' CInt returns 0, so the caller receives 0 rather than a cabinet id.
            Return CInt(tlstItems.FocusedNode.Tag)
        End Get
    End Property

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnOpen.Click
        ' Setting DialogResult closes a modal form, and the caller then reads GetSeletedCabinetID.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
