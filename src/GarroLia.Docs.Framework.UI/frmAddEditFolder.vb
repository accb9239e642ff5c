Imports GarroLia.Docs.Framework.Business
Imports GarroLia.Docs.Framework.Core
Imports GarroLia.Docs.Framework.Core.CommonClasses
Imports DevExpress
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.Utils
Imports System.Data
Imports System.Windows.Forms

''' <summary>
''' Dialog that lays out one label and one value editor per cabinet index, optionally loads an
''' existing folder's values into them, and saves them as a new or changed folder. Load must run
''' BuildIndexes before PopulateIndexValues and ResizeThisFormForIndexes, since both read the editor
''' lists it fills.
''' </summary>
Public Class frmAddEditFolder

    ''' <summary>
    ''' Fixed by the constructor; chooses the caption, whether values are loaded on Load, and
    ''' whether Ok creates or edits.
    ''' </summary>
    Private IsEdit As Boolean
    Private CabinetID As Integer
    ''' <summary>
    ''' In edit mode the caller must set this through FolderIDProperty before the form loads,
    ''' because PopulateIndexValues reads it; after a create it holds the ID returned for the new
    ''' folder.
    ''' </summary>
    Private FolderID As Integer

    ''' <summary>
    ''' Values match the numeric "Type" column of the cabinet index table, which BuildIndexes
    ''' compares after CInt.
    ''' </summary>
    Private Enum IndexType
        IsString = 0
        IsNumber = 1
        IsAutoID = 2
        IsDatetime = 3
    End Enum

    ''' <summary>
    ''' Holds every value editor in row order; reading, loading and saving all walk this list and
    ''' identify each index through the Folder object in the editor's Tag.
    ''' </summary>
    Private ListOfIndexValues As List(Of Object) = New List(Of Object)()
    ''' <summary>
    ''' Recreated by each BuildIndexes call; ResizeThisFormForIndexes uses only its count.
    ''' </summary>
    Private LstOfIndexObjects As List(Of Object)

    Property FolderIDProperty() As Integer
        Get
            Return FolderID
        End Get
        Set(ByVal value As Integer)
            FolderID = value
        End Set
    End Property

    ''' <summary>
    ''' Default property, so callers can write form(indexId); returns the trimmed text of the first
    ''' editor whose tagged IndexID matches, or an empty string if none matches or the editors are
    ''' not built yet.
    ''' </summary>
    Default Public ReadOnly Property GetIndexIDText(ByVal IndexID As Integer) As String
        Get
            Dim strIndexVal As String = String.Empty
            Dim xtraEditor As XtraEditors.ComboBoxEdit

            For Each item In ListOfIndexValues
                If TypeOf (item) Is XtraEditors.ComboBoxEdit Then
                    xtraEditor = DirectCast(item, DevExpress.XtraEditors.ComboBoxEdit)
                    If (DirectCast(xtraEditor.Tag, Folder).IndexID = IndexID) Then
                        strIndexVal = xtraEditor.Text.Trim()
                        Exit For
                    End If
                End If
            Next item
            Return strIndexVal
        End Get
    End Property

    Public Sub New(ByVal CabinetID As Integer, ByVal IsEdit As Boolean)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Set IsEdit flag.
        Me.IsEdit = IsEdit

        'Set parent objects cabinet.
        Me.CabinetID = CabinetID

        If (Me.IsEdit) Then
            Me.Text = "Edit Folder."
        Else
            Me.Text = "Create Folder."
        End If
    End Sub

    ''' <summary>
    ''' Builds one row per index: a borderless read-only label 122 wide at x 3 and a 315-wide editor
    ''' at x 131, each row 25 pixels below the last, so rows sit at y 3, 28, 53 and so on.
    ''' </summary>
    Private Sub BuildIndexes()
        'Var for Recordloop
        Dim intcnt As Integer

        ' Any failure shows the message and stops, leaving the rows already added in place.
        Try

            'Init
            LstOfIndexObjects = New List(Of Object)()

            'Instantiate Business
            Dim dtColIndexes As DataTable = New DataTable()
            Dim BusCabinet As New busCabinets()
            BusCabinet.GetCabinetIndexNames(CabinetID, dtColIndexes)

            'Arrange Y-Axis loop position
            Dim intYplus As Integer = 3

            'Create Containers for Field name and Value
            Dim txtFieldName As XtraEditors.TextEdit = Nothing
            ' The editor's Tag carries a Folder holding the index ID and type, which later code
            ' reads to map the text back to its index.
            Dim txtFieldValue As XtraEditors.ComboBoxEdit = Nothing

            For intcnt = 0 To dtColIndexes.Rows.Count - 1

                txtFieldName = New XtraEditors.TextEdit()
                txtFieldName.TabStop = False
                txtFieldName.Properties.ReadOnly = True
                txtFieldName.Properties.Appearance.TextOptions.HAlignment = HorzAlignment.Far
                txtFieldName.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
                txtFieldName.Width = 122
                txtFieldName.Text = dtColIndexes.Rows(intcnt).Item("Name").ToString()

                'Stop the user from adding through WebUI
                txtFieldValue = New XtraEditors.ComboBoxEdit()
                ' Removing the buttons hides the drop-down, so the combo box acts as a plain text
                ' box.
                txtFieldValue.Properties.Buttons.Clear()
                txtFieldValue.Width = 315


                'Transfer settings for Later >>> send to database
                Dim ObjFolderObj As New Folder()
                ObjFolderObj.IndexID = dtColIndexes.Rows(intcnt).Item("IndexID")
                ObjFolderObj.IndexType = dtColIndexes.Rows(intcnt).Item("Type")

                'Transfer an object to the tag var
                txtFieldValue.Tag = ObjFolderObj

                'Type determines text input!
                Select Case CInt(dtColIndexes.Rows(intcnt).Item("Type"))
                    Case IndexType.IsString
                        'nothing to do here
                        txtFieldValue.Properties.Mask.MaskType = MaskType.None
                    ' Numeric and DateTime masks limit what can be typed; strings get no mask.
                    Case IndexType.IsNumber
                        txtFieldValue.Properties.Mask.MaskType = MaskType.Numeric
                    Case IndexType.IsAutoID
                        'Make this field automatic allowing no editing
                        txtFieldValue.Properties.ReadOnly = True
                        ' In edit mode the read-only field starts empty and PopulateIndexValues
                        ' fills it with the stored ID.
                        If (Not IsEdit) Then
                            txtFieldValue.Text = "Automatically Generated On Save"
                        End If
                    Case IndexType.IsDatetime
                        txtFieldValue.Properties.Mask.MaskType = MaskType.DateTime
                End Select

                'Scaling text Base on availible  25 
                txtFieldName.Location = New Point(3, intYplus)
                txtFieldValue.Location = New Point(131, intYplus)
                LstOfIndexObjects.Add(txtFieldValue)

                'Add controls to Container
                Me.XtraScrollableControl1.Controls.Add(txtFieldName)
                Me.XtraScrollableControl1.Controls.Add(txtFieldValue)
                ListOfIndexValues.Add(txtFieldValue)

                'Add spacing 
                intYplus += 25
            Next

        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Reads the folder and copies row 0 into each editor from the column named "IndexID" plus the
    ''' tagged ID, so index 7 reads column "IndexID7"; if no row comes back the editors keep their
    ''' build-time text, and any error is shown in a message.
    ''' </summary>
    Public Sub PopulateIndexValues()
        Try
            Dim busFolderObj As New busFolders()
            Dim dtSelFolderObj As New DataTable()

            'Call function to run query 
            busFolderObj.GetFolder(CabinetID, Me.FolderIDProperty, dtSelFolderObj)

            'Check if a record was found!
            If (dtSelFolderObj.Rows.Count > 0) Then

                For Each item In ListOfIndexValues
                    If TypeOf (item) Is XtraEditors.ComboBoxEdit Then
                        Dim xtraEditor As XtraEditors.ComboBoxEdit = DirectCast(item, DevExpress.XtraEditors.ComboBoxEdit)
                        xtraEditor.Text = dtSelFolderObj.Rows(0).Item("IndexID" + DirectCast(xtraEditor.Tag, Folder).IndexID.ToString()).ToString()
                    End If
                Next item

            End If

        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub frmAddEditFolder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' The Finally block restores the cursor whether loading succeeds or not.
            Me.Cursor = Cursors.WaitCursor

            'Add Indexes to XtrascrollControl
            BuildIndexes()

            'Populate IndexValues
            If (Me.IsEdit) Then
                PopulateIndexValues()
            End If

            'Adjust Height 
            ResizeThisFormForIndexes()

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Sets the height to 25 per index plus 150, capped at the working area height minus 50. For
    ''' example, 4 indexes give 4*25+150 = 250; on a 1040-high working area the cap is 990, so the
    ''' form is 250 high.
    ''' </summary>
    Private Sub ResizeThisFormForIndexes()
        Try
            'Set Hieght of Master Container height to the amount of Indexes
            Dim intIndexHeight As Integer = (LstOfIndexObjects.Count() * 25 + 150)
            'Before OK button overflows re-Size the screen to show the Ok Button
            Dim intScreenHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height - 50

            If (intIndexHeight >= intScreenHeight) Then
                'Set Hieght of Master Container height to Screen Real Estate
                Me.Height = intScreenHeight
            Else
                Me.Height = intIndexHeight
            End If

            ' The Double results of / are rounded to Integer, centring the resized form on the
            ' primary screen's working area.
            Dim intx As Integer = (Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2)
            Dim inty As Integer = (Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2)
            With Me
                .Location = New System.Drawing.Point(intx, inty)
                .Focus()
            End With
        Catch ex As Exception

        End Try
    End Sub

#Region "Save Code"

    ''' <summary>
    ''' CreateFolder has no handler of its own, so its errors land here and are shown; EditFolder
    ''' catches and shows its own.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try
            If (Me.IsEdit) Then
                'Edit Folder all other folder save stuff goes here
                EditFolder()
            Else
                'Create Folder all other folder save stuff goes here
                CreateFolder()
            End If
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Writes each editor's trimmed text into the Folder object in its Tag and passes those same
    ''' objects to the business layer; auto-ID editors are included with whatever text they display.
    ''' </summary>
    Private Sub CreateFolder()
        'Variables
        Dim busFolderObj As busFolders
        Dim indexFolderObj As Folder

        'Container Index Objects
        Dim lstFolderIndexes As List(Of Folder) = New List(Of Folder)

        'Try and read all Textbox values
        For Each item In ListOfIndexValues
            If TypeOf (item) Is XtraEditors.ComboBoxEdit Then
                Dim xtraEditor As XtraEditors.ComboBoxEdit = DirectCast(item, XtraEditors.ComboBoxEdit)
                'Obtain the readonly PropertyBag and assign folder param
                indexFolderObj = DirectCast(xtraEditor.Tag, Folder)
                indexFolderObj.IndexValue = xtraEditor.Text.Trim()
                lstFolderIndexes.Add(indexFolderObj)
            End If
        Next

        'Instantiate
        busFolderObj = New busFolders()
        'Create and Return Folder ID 
        Me.FolderIDProperty = busFolderObj.CreateFolder(CabinetID, lstFolderIndexes)
        ' Setting DialogResult closes the modal dialog; it is reached only when CreateFolder
        ' returned without throwing, so a failed save keeps the dialog open.
        Me.DialogResult = DialogResult.OK

    End Sub

    ''' <summary>
    ''' Unlike CreateFolder, this builds fresh FolderIndex records holding only the ID and trimmed
    ''' text instead of reusing the tagged Folder objects.
    ''' </summary>
    Private Sub EditFolder()
        Try
            Dim busFolderObj As busFolders
            Dim lstFolderIndexes As List(Of GarroLia.Docs.Framework.Core.CommomStructures.FolderIndex) = New List(Of GarroLia.Docs.Framework.Core.CommomStructures.FolderIndex)
            Dim folderObj As GarroLia.Docs.Framework.Core.CommomStructures.FolderIndex

            For Each item In ListOfIndexValues
                If TypeOf (item) Is XtraEditors.ComboBoxEdit Then
                    'Set temp textbox
                    Dim xtraEditor As XtraEditors.ComboBoxEdit = DirectCast(item, XtraEditors.ComboBoxEdit)
                    'Obtain the readonly PropertyBag and assign folder param
                    folderObj = New GarroLia.Docs.Framework.Core.CommomStructures.FolderIndex()
                    folderObj.IndexID = DirectCast(xtraEditor.Tag, Folder).IndexID
                    folderObj.IndexValue = xtraEditor.Text.Trim()

                    lstFolderIndexes.Add(folderObj)
                End If
            Next

            'Instantiate
            busFolderObj = New busFolders()

            'Send Folders container
            busFolderObj.EditFolder(CabinetID, Me.FolderIDProperty, lstFolderIndexes)
            ' Skipped when EditFolder throws, so after the error message the dialog stays open
            ' with the user's edits.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            XtraMessageBox.Show(ex.Message, SharedItems.MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Closes the dialog without saving; FolderIDProperty keeps whatever the caller set.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
