Imports GarroLia.Docs.Framework.Business
Imports GarroLia.Docs.Framework.Core
Imports System.IO
Imports System.Data.OleDb

Public Class frmImportFolders
    Dim CabinetID As Integer

    Private Sub InitialReadOfCSVData()

        If String.IsNullOrEmpty(txtSourceFilePath.Text) Then
            Exit Sub
        End If

        If Not File.Exists(txtSourceFilePath.Text) Then
            Exit Sub
        End If

        Try
            Dim fi As New FileInfo(txtSourceFilePath.Text)

            ' The Jet text driver takes the file's folder as its data source and treats the file
            ' name as a table, so the connection string names only the directory.
            Dim strConn As String
            If chkFirstRowIsHeader.Checked Then
                strConn = "Provider=Microsoft.jet.oledb.4.0;Data Source=" & fi.Directory.ToString.Trim & ";Extended Properties='text;HDR=Yes'"
            Else
                strConn = "Provider=Microsoft.jet.oledb.4.0;Data Source=" & fi.Directory.ToString.Trim & ";Extended Properties='text;HDR=No'"
            End If

            ' A "]" in the file name would end the bracketed table name early in the query below,
            ' so such a file is left unread with no message.
            If fi.Name.IndexOf("]"c) >= 0 Then
                Exit Sub
            End If

            ' Only the column names are used, so one row is enough.
            Dim sql As String = "Select Top 1 * FROM [" & fi.Name.Trim & "]"

            Dim DT As New DataTable
            ' Mono's OleDb stub throws from its finalizer too, which would end the program later.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then Throw New NotImplementedException("OleDb is not implemented.")
            Dim oconn As New OleDbConnection(strConn)
            Dim AD As New OleDbDataAdapter(sql, oconn)
            AD.Fill(DT)

            Dim ParentNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing

            Dim cNode As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing

            TreeList1.BeginUpdate()
            Dim i As Integer

            ' Each column becomes one root-level row; rows from an earlier run are not cleared, so
            ' every click adds another full set.
            For i = 0 To DT.Columns.Count - 1

                Dim Node As DevExpress.XtraTreeList.Nodes.TreeListNode
                Node = TreeList1.AppendNode(Nothing, ParentNode)
                ' Periods in column names come back from the Jet text driver as "#", so they are
                ' turned back into "." for display.
                Node.SetValue("tcolCSVValue", DT.Columns(i).ColumnName.Replace("#", "."))
                ' The mapping starts blank; the user picks a value through replupIndexes, which
                ' stores an IndexID.
                Node.SetValue("tcolFilerExpressIndex", "")
            Next

            TreeList1.EndUpdate()

        Catch ex As Exception
            ' Any failure in opening or reading the file ends up here, including a missing OLE DB
            ' provider.
            MessageBox.Show("Could not read file. The error was:" & ControlChars.NewLine & ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmImportFolders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadCabinets()
    End Sub

    ''' <summary>
    ''' The lookup shows each cabinet's Name and takes its CabinetID as the edit value.
    ''' </summary>
    Private Sub LoadCabinets()
        Try
            Dim dt As New DataTable
            Dim bus As New busCabinets
            bus.GetCabinetList(dt)
            lupCabients.Properties.DataSource = dt
            lupCabients.Properties.DisplayMember = "Name"
            lupCabients.Properties.ValueMember = "CabinetID"

            lupCabients.Properties.Columns.Clear()
            lupCabients.Properties.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Name"))
            lupCabients.Properties.ForceInitialize()
        Catch ex As Exception
            MessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Every row's cell in the index column shares this one repository item, so reloading it
    ''' changes the choices for all rows at once.
    ''' </summary>
    Private Sub LoadIndexes()
        Try
            Dim dt As New DataTable
            Dim bus As New busCabinets
            bus.GetCabinetIndexNamesNoAutoIndexes(CabinetIDProperty, dt)
            replupIndexes.DataSource = dt
            replupIndexes.DisplayMember = "Name"
            replupIndexes.ValueMember = "IndexID"

            replupIndexes.Columns.Clear()
            replupIndexes.Columns.Add(New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Name", "Name"))
            replupIndexes.ForceInitialize()
        Catch ex As Exception
            MessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Public Property CabinetIDProperty() As Integer
        Get
            Return CabinetID
        End Get
        Set(ByVal Value As Integer)
            CabinetID = Value
        End Set
    End Property

    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        InitialReadOfCSVData()
    End Sub

    ''' <summary>
    ''' One folder per CSV row: each listed column (in file order) fills the index mapped to it;
    ''' the cabinet's other indexes go in blank, auto-ID ones numbered by CreateFolder.
    ''' </summary>
    Private Sub ImportIT()
        Try
            Dim indexes As New DataTable
            Call New busCabinets().GetCabinetIndexNames(CabinetID, indexes)
            Dim created As Integer
            Using csv As New FileIO.TextFieldParser(txtSourceFilePath.Text)
                csv.SetDelimiters(",")
                If chkFirstRowIsHeader.Checked Then csv.ReadFields()
                While Not csv.EndOfData
                    Dim row() As String = csv.ReadFields()
                    Dim values As New List(Of CommonClasses.Folder)
                    For Each idx As DataRow In indexes.Rows
                        Dim value As String = ""
                        For i As Integer = 0 To Math.Min(TreeList1.Nodes.Count, row.Length) - 1
                            If Convert.ToString(TreeList1.Nodes(i).GetValue("tcolFilerExpressIndex")) = idx("IndexID").ToString Then value = row(i)
                        Next
                        values.Add(New CommonClasses.Folder With {.IndexID = CInt(idx("IndexID")), .IndexType = CInt(idx("Type")), .IndexValue = value})
                    Next
                    Call New busFolders().CreateFolder(CabinetID, values)
                    created += 1
                End While
            End Using
            MessageBox.Show(created & " folder(s) created.", SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Could not import the file. The error was:" & ControlChars.NewLine & ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lupCabients_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lupCabients.EditValueChanged
        ' Changing the cabinet reloads the index choices.
        CabinetID = CInt(lupCabients.EditValue)
        LoadIndexes()
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
        ImportIT()
    End Sub
End Class
