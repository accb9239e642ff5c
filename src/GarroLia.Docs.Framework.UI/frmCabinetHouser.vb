Imports GarroLia.Docs.Framework.Core
Imports GarroLia.Docs.Framework.Business
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraEditors
Imports System.Collections.Generic

''' <summary>
''' Hosts a cabinet's folder list, folder index panel, notes panel and embedded documents form
''' inside nested split containers, all built for the cabinet ID given to the constructor. The
''' constructor stores the ID, covers the form with a blank panel and calls InitItems to create and
''' place the child controls. On Load, LoadItems applies the user settings and fills the folder
''' list, then the cover panel is removed. After that, events from the folder list drive the rest:
''' choosing a folder reloads its index data and documents, and index changes refresh the matching
''' row in the folder list.
''' </summary>
Public Class frmCabinetHouser
    Inherits DevExpress.XtraEditors.XtraForm

    Public WithEvents IFolderList As ucFolderList
    Public WithEvents IFolderIndexes As ucFolderIndexes

    Public WithEvents IFolderNotes As ucFolderNotes

    Public WithEvents IDocuments As frmDocuments

    Private CabinetID As Integer

    Private pnl As System.Windows.Forms.Panel


    ''' <summary>
    ''' Every child is built from CabinetIDProperty, so the ID must be set before this runs, as the
    ''' constructor does.
    ''' </summary>
    Public Sub InitItems()
        Me.IFolderList = New ucFolderList(CabinetIDProperty)
        Me.IFolderIndexes = New ucFolderIndexes(CabinetIDProperty)
        Me.IFolderNotes = New ucFolderNotes()
        Me.IDocuments = New frmDocuments(CabinetIDProperty, False, False)

        ' A form must stop being top-level before it can be added to another control's Controls
        ' collection.
        Me.IDocuments.TopLevel = False
        Me.IDocuments.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None

        Me.IFolderList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IFolderIndexes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IFolderNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IDocuments.Dock = System.Windows.Forms.DockStyle.Fill

        spltFoldersMain.Panel1.Controls.Add(Me.IFolderList)
        splitFolderIdxAndNotes.Panel1.Controls.Add(Me.IFolderIndexes)
        splitFolderIdxAndNotes.Panel2.Controls.Add(Me.IFolderNotes)

        Me.SplitContainerControl2.Panel2.Controls.Add(Me.IDocuments)


        If SharedItems.PreviewOnBottom Then
            Me.IDocuments.SCCMain.Horizontal = True

        Else
            Me.IDocuments.SCCMain.Horizontal = False

        End If

        ' The embedded form is shown before Load, and pending messages are pumped so it is created
        ' and laid out behind the cover panel.
        Me.IDocuments.Show()
        System.Windows.Forms.Application.DoEvents()

    End Sub


    Public Sub LoadItems()

        ' In both branches the inner split shows only its index panel, and the setting only
        ' decides whether the whole right side of the top split is visible.
        If SharedItems.ShowFolderIndexes Then
            Me.spltFoldersMain.PanelVisibility = SplitPanelVisibility.Both
            Me.splitFolderIdxAndNotes.PanelVisibility = SplitPanelVisibility.Panel1

        Else
            Me.spltFoldersMain.PanelVisibility = SplitPanelVisibility.Panel1
            Me.splitFolderIdxAndNotes.PanelVisibility = SplitPanelVisibility.Panel1

        End If



        If SharedItems.ShowDocsOnBottom Then
            Me.SplitContainerControl2.Horizontal = False
        Else
            Me.SplitContainerControl2.Horizontal = True
        End If

        IFolderIndexes.GetFolderData()
        IFolderList.DoFolderSearch(1)

    End Sub

    Private Sub frmCabinetHouser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.LoadItems()
            ' Gives keyboard focus to the folder tree once the list is filled.
            Me.IFolderList.tlstFolders.Select()

        Catch ex As System.Exception

        Finally
            ' Runs even if loading throws, so the cover panel added in the constructor is always
            ' taken away and the form never stays blank.
            Me.Controls.Remove(pnl)

        End Try
    End Sub

    Public Property CabinetIDProperty() As Integer

        Get
            Return CabinetID
        End Get
        Set(ByVal value As Integer)
            CabinetID = value
        End Set
    End Property

    Public Sub New(ByVal CabinetID As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.CabinetIDProperty = CabinetID

        ' Fills the form and sits on top of the splits, hiding them while the child controls are
        ' built and loaded.
        pnl = New System.Windows.Forms.Panel()

        Me.Controls.Add(pnl)
        pnl.Dock = System.Windows.Forms.DockStyle.Fill
        pnl.BringToFront()


        Me.InitItems()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub IFolderList_ChangedFolder(ByVal FolderID As Integer) Handles IFolderList.ChangedFolder

        Try
            Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' A FolderID of -1 means no folder is chosen, so both panels are emptied instead of
            ' loaded.
            If FolderID = -1 Then
                Me.IFolderIndexes.ClearItems()
                Me.IDocuments.ClearItems()
            Else
                Me.IFolderIndexes.GetFolderData(FolderID)
                Me.IDocuments.GetFolderDocs(CabinetID, FolderID, -1)

                ' Clearing the selection and focus and disposing the viewers keeps the preview
                ' from showing a document of the previous folder.
                Me.IDocuments.tlstDocuments.Selection.Clear()
                Me.IDocuments.tlstDocuments.SetFocusedNode(Nothing)
                Me.IDocuments.IPreview.DisposeOfViewers()
            End If

        Catch ex As System.Exception
        Finally
            ' Restored in Finally so the wait cursor never sticks after an error.
            Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub IFolderList_RefreshFolderIndexes(ByVal FolderID As Integer) Handles IFolderList.RefreshFolderIndexes
        Try
            Me.IFolderIndexes.GetFolderData(FolderID)
            ' Reloads the index panel first, then updates the folder's row only if it is in the
            ' current list.
            Me.IFolderList.RefreshFolderIfInList(FolderID)
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub IFolderIndexes_RefreshFolderIndexes(ByVal FolderID As Integer) Handles IFolderIndexes.RefreshFolderIndexes
        Try

            Me.IFolderList.RefreshFolderIfInList(FolderID)
        Catch ex As System.Exception
        End Try

    End Sub
End Class
