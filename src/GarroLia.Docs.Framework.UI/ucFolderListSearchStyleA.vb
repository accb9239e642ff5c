Imports DevExpress.XtraEditors.Repository
Imports GarroLia.Docs.Framework.Business
Imports DevExpress.XtraEditors.Controls
Imports System.Data

Public Class ucFolderListSearchStyleA

    Public Property SearchValueProperty() As String
        Get
            Return ""
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the display-index picker's selected value, which is an IndexID from the
    ''' table bound through lupIndexDataTableProperty.
    ''' </summary>
    Public Property lupIndexListProperty() As Object
        Get
            Return (lupDisplayIdx.EditValue)
        End Get
        Set(ByVal value As Object)
            lupDisplayIdx.EditValue = value
        End Set
    End Property


    ''' <summary>
    ''' The caption is trimmed when stored and trimmed again when read back.
    ''' </summary>
    Public Property btnSearchTextProperty() As String
        Get
            Return btnFolderSearch.Text.Trim
        End Get
        Set(ByVal value As String)
            btnFolderSearch.Text = value.Trim
        End Set
    End Property

    ''' <summary>
    ''' Setting binds one table, which needs Name and IndexID columns, to both the per-row index
    ''' editor and the display-index picker, so each shows Name and stores IndexID; DisplayIdx is
    ''' then picked, so setting lupIndexDataTableProperty(3) selects the row whose IndexID is 3.
    ''' </summary>
    Public Property lupIndexDataTableProperty(ByVal DisplayIdx As Integer) As DataTable
        Get
            Return replupIndexes.DataSource
        End Get
        Set(ByVal value As DataTable)
            replupIndexes.DataSource = value


            With replupIndexes
                .DataSource = value
                .DisplayMember = "Name"
                .ValueMember = "IndexID"
                ' Clearing first keeps a repeated set from adding a second Name column to the
                ' dropdown.
                .Columns.Clear()
                .Columns.Add(New LookUpColumnInfo("Name", "Name", 0))
                ' ForceInitialize applies the new binding at once rather than when the editor is
                ' first opened.
                .ForceInitialize()
            End With


            lupDisplayIdx.Properties.DataSource = value
            lupDisplayIdx.Properties.DataSource = value
            lupDisplayIdx.Properties.DisplayMember = "Name"
            lupDisplayIdx.Properties.ValueMember = "IndexID"
            lupDisplayIdx.Properties.Columns.Clear()
            lupDisplayIdx.Properties.Columns.Add(New LookUpColumnInfo("Name", "Name", 0))
            lupDisplayIdx.Properties.ForceInitialize()
            ' Assigned only after binding, so the value can be matched against the new IndexID
            ' values.
            lupDisplayIdx.EditValue = DisplayIdx

        End Set
    End Property


    Public Sub SelectSearchBox()

    End Sub

    ''' <summary>
    ''' The host receives the fixed caption "Advanced".
    ''' </summary>
    Public Event UpdateFolderDisplayOnIndexSortChange(ByVal tcolIndex1_Caption As String)

    Private Sub lupDisplayIdx_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lupDisplayIdx.EditValueChanged
        Try
            RaiseEvent UpdateFolderDisplayOnIndexSortChange("Advanced")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The host handles this event and runs the search itself; the panel does not read the
    ''' condition rows.
    ''' </summary>
    Public Event DoFolderSearch()

    Private Sub txtSearchValue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        RaiseEvent DoFolderSearch()
    End Sub

    Private Sub btnFolderSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolderSearch.Click
        RaiseEvent DoFolderSearch()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try


            Dim parentNode As DevExpress.XtraTreeList.Nodes.TreeListNode
            parentNode = Nothing

            ' Passing Nothing as parent appends an empty top-level row, whose And/Or, index and
            ' value cells the user then fills in.
            TreeList1.AppendNode(Nothing, parentNode)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try

            ' Removes the row that has focus; any exception is caught and ignored.
            TreeList1.Nodes.Remove(TreeList1.FocusedNode)

        Catch ex As Exception

        End Try
    End Sub
End Class
