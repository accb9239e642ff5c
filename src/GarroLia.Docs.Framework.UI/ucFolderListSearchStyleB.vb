Imports System.Windows.Forms
Imports DevExpress.XtraEditors.Controls

''' <summary>
''' Exposes a search text box, a clear button and an index lookup to a host form, through properties
''' and two events. Each key release in the text box raises DoFolderSearch, and so does the button
''' after it empties the text. Changing the lookup value raises UpdateFolderDisplayOnIndexSortChange
''' with the shown index name. Setting the default property binds the table and selects an entry,
''' which can itself raise that event.
''' </summary>
Public Class ucFolderListSearchStyleB
    Property SearchValueProperty() As String
        Get
            ' Trimmed on read, so leading and trailing spaces never reach the host's search.
            Return Me.txtSearchValue.Text.Trim
        End Get
        Set(ByVal Value As String)
            Me.txtSearchValue.Text = Value.Trim
        End Set
    End Property

    Property lupIndexListProperty() As Object
        Get
            Return lupIndexList.EditValue
        End Get
        Set(ByVal Value As Object)
            lupIndexList.EditValue = Value
        End Set
    End Property

    Property btnSearchTextProperty() As String
        Get
            Return Me.btnFolderSearch.Text.Trim
        End Get
        Set(ByVal Value As String)
            Me.btnFolderSearch.Text = Value.Trim
        End Set
    End Property

    ''' <summary>
    ''' The getter ignores DisplayIdx. The setter needs "Name" and "IndexID" columns; for example,
    ''' ctl(3) = tbl shows names and selects the row whose IndexID is 3.
    ''' </summary>
    Default Property lupIndexDataTableProperty(ByVal DisplayIdx As Integer) As DataTable
        Get
            Return CType(lupIndexList.Properties.DataSource, DataTable)
        End Get
        Set(ByVal Value As DataTable)
            lupIndexList.Properties.DataSource = Value

            With lupIndexList
                .Properties.DataSource = Value
                .Properties.DisplayMember = "Name"
                .Properties.ValueMember = "IndexID"
                .Properties.Columns.Clear()
                .Properties.Columns.Add(New LookUpColumnInfo("Name", "Name", 0))
                ' Makes the new binding take effect before EditValue is assigned below.
                .Properties.ForceInitialize()

                .EditValue = DisplayIdx
            End With
        End Set
    End Property

    Public Sub SelectSearchBox()
        txtSearchValue.Focus()
        ' Puts the caret after any existing text, so typing appends to it.
        txtSearchValue.SelectionStart = txtSearchValue.Text.Length
    End Sub

    Public Event UpdateFolderDisplayOnIndexSortChange(ByVal tcolIndex1_Caption As String)
    Private Sub lupIndexList_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lupIndexList.EditValueChanged
        Try
            ' Passes the displayed name, not the IndexID. Exceptions from host handlers are shown here.
            RaiseEvent UpdateFolderDisplayOnIndexSortChange(lupIndexList.Text.Trim)
        Catch ex As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, GarroLia.Docs.Framework.Core.SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Public Event DoFolderSearch()
    Private Sub txtSearchValue_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSearchValue.KeyUp
        ' Fires on every key release, including keys that do not change the text.
        RaiseEvent DoFolderSearch()
    End Sub
    Private Sub btnFolderSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFolderSearch.Click
        ' Clearing first means the search that follows runs with an empty value.
        txtSearchValue.Text = String.Empty
        RaiseEvent DoFolderSearch()
    End Sub
End Class
