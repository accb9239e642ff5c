Imports GarroLia.Docs.Framework.Core.SharedItems
Imports GarroLia.Docs.Framework.Business
Imports DevExpress.XtraEditors
''' <summary>
''' Each tab page opened here holds its hosted form in Tag. Every method tells the kind of tab apart
''' by testing that Tag's type: frmCabinetHouser, frmManagement or frmCabinetSearch. The Home tab
''' has no such Tag, so lookups go to their "not a cabinet" branches when it is selected.
''' </summary>
Public Class frmCabinetContainer

#Region " Methods "

    ''' <summary>
    ''' Reopens the cabinet remembered in LastOpenedCabinetID when that value is positive. Otherwise
    ''' it asks the user to pick a cabinet from frmRepCabList and remembers the choice. Any
    ''' exception is reported in a message box instead of being raised to the caller.
    ''' </summary>
    Public Sub OpenCabinet()
        Try
            ' Zero or a negative value means no cabinet is remembered, so the picker is shown
            ' instead.
            If LastOpenedCabinetID <= 0 Then
                Dim frmRep As New frmRepCabList
                With frmRep
                    ' TopMost keeps the picker above other windows while it waits for a choice.
                    .TopMost = True
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' If the chosen cabinet already has a tab, the overload below only selects
                        ' that tab and does not build a second one.
                        OpenCabinet(frmRep.GetSeletedCabinetID)
                        LastOpenedCabinetID = frmRep.GetSeletedCabinetID
                        ' Saves the application's user settings right after the chosen ID is
                        ' recorded.
                        My.Settings.Save()
                    End If
                End With
            Else
                OpenCabinet(LastOpenedCabinetID)
                My.Settings.Save()
            End If

        Catch exp As Exception
            ' Errors appear with the shared MsgCaption title and an Information icon, the same
            ' pattern the other handlers use.
            XtraMessageBox.Show(exp.Message, MsgCaption, _
                           MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub
    ''' <summary>
    ''' Returns the CabinetIDProperty of the cabinet on the selected tab. It returns -1 when the
    ''' selected tab hosts no cabinet or when anything throws, for example reading Tag while no tab
    ''' is selected. Callers must treat -1 as "no cabinet".
    ''' </summary>
    Public Function GetCurrentCabinetID() As Integer

        Try
            If (TypeOf (tabctrlCabinets.SelectedTabPage.Tag) Is frmCabinetHouser) Then
                Return CType((tabctrlCabinets.SelectedTabPage.Tag), frmCabinetHouser).CabinetIDProperty
            Else
                Return -1
            End If
        Catch exp As Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Uses the same pattern as GetCurrentCabinetID but asks the cabinet's IFolderList for the
    ''' folder ID. It gives -1 for the Home, Management or Search tabs and on any failure.
    ''' </summary>
    Public Function GetCurrentFolderID() As Integer

        Try
            If (TypeOf (tabctrlCabinets.SelectedTabPage.Tag) Is frmCabinetHouser) Then
                Return CType((tabctrlCabinets.SelectedTabPage.Tag), frmCabinetHouser).IFolderList.GetFolderID
            Else
                Return -1
            End If
        Catch exp As Exception
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Opens the given cabinet on a new tab, or only selects its tab when it is already open.
    ''' Through this method one cabinet never gets two tabs.
    ''' </summary>
    Public Sub OpenCabinet(ByVal CabinetID As Integer)

        Dim IsCabinetOpen As Boolean = False

        ' Scans every tab in order and stops at the first cabinet whose ID matches. Example: with
        ' tabs Home, Cabinet 5 and Management, OpenCabinet(5) selects the second tab and returns
        ' without querying the database.
        For intLoop As Integer = 0 To tabctrlCabinets.TabPages.Count - 1
            If (TypeOf (tabctrlCabinets.TabPages(intLoop).Tag) Is frmCabinetHouser) Then

                If CType((tabctrlCabinets.TabPages(intLoop).Tag), frmCabinetHouser).CabinetIDProperty = CabinetID Then
                    tabctrlCabinets.SelectedTabPage = tabctrlCabinets.TabPages(intLoop)
                    IsCabinetOpen = True
                    Exit For
                End If
            End If
        Next

        If IsCabinetOpen = False Then
            'create new UI tab page 
            'put the frmCabinetHouser into it

            Dim thePanel As New Panel
            ' A blank panel docked to fill the form is shown while the cabinet is built. The
            ' Finally block hides, removes and disposes of it whether building succeeds or fails.
            Try
             
                Me.Controls.Add(thePanel)
                thePanel.Dock = DockStyle.Fill
                thePanel.Visible = True
                ' DoEvents lets queued paint messages run so the window redraws between the slow
                ' steps. Other queued input can also run partway through this method.
                Application.DoEvents()

                Dim busCab As New busCabinets
                Dim dtb As New DataTable
                ' GetCabinet fills dtb, and the tab caption comes from Name in the first row. An
                ' ID with no row throws at Rows(0) before any tab is added. The Catch shows
                ' that message, and no tab opens.
                busCab.GetCabinet(CabinetID, dtb)
                Dim CabinetPage As New DevExpress.XtraTab.XtraTabPage
                ' Example: a Name of "  Invoices  " gives the caption "Cabinet: Invoices".
                CabinetPage.Text = ("Cabinet: " & dtb.Rows(0)("Name").ToString.Trim)
                tabctrlCabinets.TabPages.Add(CabinetPage)
                Application.DoEvents()

                Dim CabForm As New frmCabinetHouser(CabinetID)
                ' Storing the form in Tag is what lets GetCurrentCabinetID, the View menu and the
                ' close handler find this cabinet later.
                CabinetPage.Tag = CabForm
                CabForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                ' A Form must have TopLevel False before another control's Controls collection
                ' will accept it. WinForms throws if a top-level form is added as a child.
                CabForm.TopLevel = False
                CabForm.Dock = DockStyle.Fill
                CabinetPage.Controls.Add(CabForm)
                tabctrlCabinets.SelectedTabPage = CabinetPage
                Application.DoEvents()

                ' The form is shown only after it is parented and its tab is selected. Its
                ' documents pane is then shown and refreshed separately.
                CabForm.Show()
                CabForm.Refresh()
                Application.DoEvents()

                CabForm.IDocuments.Show()
                CabForm.IDocuments.Refresh()
                Application.DoEvents()

                ' Restores the three splitter positions from the shared widths that
                ' CloseCabinetsGracefully records. They are applied only after the form and its
                ' document pane have been shown.
                CabForm.SplitContainerControl2.SplitterPosition = MainSplitWidth
                CabForm.spltFoldersMain.SplitterPosition = FolderSplitWidth
                CabForm.IDocuments.SCCMain.SplitterPosition = DocumentSplitWidth
            Catch exp As Exception
                XtraMessageBox.Show(exp.Message, MsgCaption, _
                               MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                thePanel.Visible = False
                Me.Controls.Remove(thePanel)
                thePanel.Dispose()
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Stores the layout of the first cabinet tab found into the shared settings: whether folder
    ''' indexes are visible and the three splitter positions. It then releases the preview viewers
    ''' of that cabinet and of every later cabinet tab, and stops. Exceptions are swallowed, so
    ''' callers never see an error from this method.
    ''' </summary>
    Public Sub CloseCabinetsGracefully()
        Try

            For intLoop As Integer = 0 To tabctrlCabinets.TabPages.Count - 1

                If (TypeOf (tabctrlCabinets.TabPages(intLoop).Tag) Is frmCabinetHouser) Then
                    ' Folder indexes count as shown only when both panels of spltFoldersMain are
                    ' visible. The View menu uses the same test.
                    If CType((tabctrlCabinets.TabPages(intLoop).Tag), frmCabinetHouser).spltFoldersMain.PanelVisibility = SplitPanelVisibility.Both Then
                        ShowFolderIndexes = True
                    Else
                        ShowFolderIndexes = False
                    End If
                    MainSplitWidth = CType((tabctrlCabinets.TabPages(intLoop).Tag), frmCabinetHouser).SplitContainerControl2.SplitterPosition
                    FolderSplitWidth = CType((tabctrlCabinets.TabPages(intLoop).Tag), frmCabinetHouser).spltFoldersMain.SplitterPosition
                    DocumentSplitWidth = CType((tabctrlCabinets.TabPages(intLoop).Tag), frmCabinetHouser).IDocuments.SCCMain.SplitterPosition
                    CType((tabctrlCabinets.TabPages(intLoop).Tag), frmCabinetHouser).IDocuments.IPreview.DisposeOfViewers()
                    For intRest As Integer = intLoop + 1 To tabctrlCabinets.TabPages.Count - 1
                        If (TypeOf (tabctrlCabinets.TabPages(intRest).Tag) Is frmCabinetHouser) Then CType((tabctrlCabinets.TabPages(intRest).Tag), frmCabinetHouser).IDocuments.IPreview.DisposeOfViewers()
                    Next

                    ' Only one set of widths can be stored, so the first cabinet tab in tab order
                    ' decides it; later tabs are visited only to release their viewers.
                    Exit Sub
                End If
            Next


        Catch exp As Exception
        End Try
    End Sub

#End Region


#Region " Events "

    ''' <summary>
    ''' Closes the selected tab, but never the Home tab. For a cabinet, its preview viewers are
    ''' released before the page is removed. Errors are swallowed.
    ''' </summary>
    Private Sub tabctrlCabinets_CloseButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles tabctrlCabinets.CloseButtonClick
        Try


            If tabctrlCabinets.SelectedTabPage Is xtabHomeTab Then Return

            If (TypeOf (tabctrlCabinets.SelectedTabPage.Tag) Is frmCabinetHouser) Then
                CType((tabctrlCabinets.SelectedTabPage.Tag), frmCabinetHouser).IDocuments.IPreview.DisposeOfViewers()
        
            End If
            tabctrlCabinets.TabPages.Remove(tabctrlCabinets.SelectedTabPage)
        Catch exp As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Selects the existing Management tab, or creates one that hosts a new frmManagement. This
    ''' keeps at most one Management tab open through this method.
    ''' </summary>
    Private Sub OpenManagement()

        Try
            Dim IsManagementOpen As Boolean = False
            For intLoop As Integer = 0 To tabctrlCabinets.TabPages.Count - 1
                If (TypeOf (tabctrlCabinets.TabPages(intLoop).Tag) Is frmManagement) Then
                    tabctrlCabinets.SelectedTabPage = tabctrlCabinets.TabPages(intLoop)
                    IsManagementOpen = True
                End If
            Next

            If IsManagementOpen = False Then
                Dim CabinetPage As New DevExpress.XtraTab.XtraTabPage
                CabinetPage.Text = "Management"
                tabctrlCabinets.TabPages.Add(CabinetPage)
                ' Embeds the form the same way as a cabinet: no border, docked to fill, not
                ' top-level, and stored in the page Tag.
                Dim ManagementFrom As New frmManagement
                ManagementFrom.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                ManagementFrom.Dock = DockStyle.Fill
                ManagementFrom.TopLevel = False
                CabinetPage.Controls.Add(ManagementFrom)
                CabinetPage.Tag = ManagementFrom
                ManagementFrom.Show()
                tabctrlCabinets.SelectedTabPage = CabinetPage
            End If
        Catch exp As Exception
            XtraMessageBox.Show(exp.Message, MsgCaption, _
                           MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


    End Sub
    Private Sub BarBtnManagement_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtnManagement.ItemClick
        OpenManagement()




    End Sub

    Private Sub BarBtnExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarBtnExit.ItemClick
        ' Closes the form that contains this one (ParentForm), not just this form.
        Me.ParentForm.Close()
    End Sub
    ''' <summary>
    ''' Before the File menu drops down, the two layout check items are set to match the selected
    ''' cabinet. Non-cabinet tabs leave the items as they were.
    ''' </summary>
    Private Sub BarSubItem1_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles BarSubItem1.Popup
        Try


            If tabctrlCabinets.SelectedTabPage Is Nothing Then
                Exit Sub
            End If
            If (TypeOf (tabctrlCabinets.SelectedTabPage.Tag) Is frmCabinetHouser) Then
                Dim CabinetForm As frmCabinetHouser = CType((tabctrlCabinets.SelectedTabPage.Tag), frmCabinetHouser)

                ' Horizontal True places the panels side by side, so "documents on bottom" is
                ' unchecked. False stacks the panels and checks it.
                If CabinetForm.SplitContainerControl2.Horizontal = True Then
                    barchkDocsOnBottom.Checked = False
                Else
                    barchkDocsOnBottom.Checked = True
                End If


                If CabinetForm.spltFoldersMain.PanelVisibility = SplitPanelVisibility.Both Then
                    barchkFolderIndexes.Checked = True
                Else
                    barchkFolderIndexes.Checked = False
                End If


            End If
        Catch exp As Exception
            XtraMessageBox.Show(exp.Message, MsgCaption, _
                           MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Toggles the second panel of the selected cabinet's folder splitter. Both panels visible
    ''' becomes Panel1 only, which clears ShowFolderIndexes and ShowFolderNotes. Otherwise both
    ''' panels are shown again and ShowFolderIndexes is set.
    ''' </summary>
    Private Sub barchkFolderIndexes_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barchkFolderIndexes.ItemClick
        Try

            If (TypeOf (tabctrlCabinets.SelectedTabPage.Tag) Is frmCabinetHouser) Then
                Dim CabinetForm As frmCabinetHouser = CType((tabctrlCabinets.SelectedTabPage.Tag), frmCabinetHouser)

                If CabinetForm.spltFoldersMain.PanelVisibility = SplitPanelVisibility.Both Then
                    CabinetForm.spltFoldersMain.PanelVisibility = SplitPanelVisibility.Panel1
                    ShowFolderIndexes = False
                    ShowFolderNotes = False
                Else
                    CabinetForm.spltFoldersMain.PanelVisibility = SplitPanelVisibility.Both
                    ShowFolderIndexes = True
                End If


            End If
        Catch exp As Exception
            XtraMessageBox.Show(exp.Message, MsgCaption, _
                           MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Each click flips the selected cabinet's SplitContainerControl2 orientation and stores a
    ''' ShowDocsOnBottom value for the new orientation. Non-cabinet tabs are ignored.
    ''' </summary>
    Private Sub barchkDocsOnBottom_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barchkDocsOnBottom.ItemClick
        Try

            If (TypeOf (tabctrlCabinets.SelectedTabPage.Tag) Is frmCabinetHouser) Then
                Dim CabinetForm As frmCabinetHouser = CType((tabctrlCabinets.SelectedTabPage.Tag), frmCabinetHouser)

                If CabinetForm.SplitContainerControl2.Horizontal = True Then
                    CabinetForm.SplitContainerControl2.Horizontal = False
                    ShowDocsOnBottom = True
                Else
                    CabinetForm.SplitContainerControl2.Horizontal = True
                    ShowDocsOnBottom = False
                End If
            End If
        Catch exp As Exception
            XtraMessageBox.Show(exp.Message, MsgCaption, _
                           MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Always shows the picker, unlike OpenCabinet() which reuses LastOpenedCabinetID. Cancelling
    ''' the dialog changes nothing.
    ''' </summary>
    Private Sub PickCabinetToOpen()
        Try


            Dim frmRep As New frmRepCabList
            If frmRep.ShowDialog() = Windows.Forms.DialogResult.OK Then
                OpenCabinet(frmRep.GetSeletedCabinetID)
                LastOpenedCabinetID = frmRep.GetSeletedCabinetID

            End If

        Catch exp As Exception
            XtraMessageBox.Show(exp.Message, MsgCaption, _
                           MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    Private Sub barbtnOpenCabinet_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barbtnOpenCabinet.ItemClick
        PickCabinetToOpen()
    End Sub

    ''' <summary>
    ''' Keeps the View menu in step with the selected tab. Example: with the Management tab
    ''' selected, both items are unchecked and disabled. With a cabinet whose panels are stacked and
    ''' whose folder splitter shows both panels, both items are enabled and checked.
    ''' </summary>
    Private Sub BarSubItem2_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles BarSubItem2.Popup
        Try


            If tabctrlCabinets.SelectedTabPage Is Nothing Then
                barchkFolderIndexes.Checked = False
                barchkDocsOnBottom.Checked = False
                barchkFolderIndexes.Enabled = False
                barchkDocsOnBottom.Enabled = False
                Exit Sub
            End If

            If (TypeOf (tabctrlCabinets.SelectedTabPage.Tag) Is frmCabinetHouser) Then

                barchkFolderIndexes.Enabled = True
                barchkDocsOnBottom.Enabled = True

                Dim CabinetForm As frmCabinetHouser = CType((tabctrlCabinets.SelectedTabPage.Tag), frmCabinetHouser)

                If CabinetForm.spltFoldersMain.PanelVisibility = SplitPanelVisibility.Both Then
                    barchkFolderIndexes.Checked = True
                Else
                    barchkFolderIndexes.Checked = False
                End If

                ' Horizontal False means the panels are stacked, which this menu reports as
                ' documents on bottom.
                If CabinetForm.SplitContainerControl2.Horizontal = False Then
                    barchkDocsOnBottom.Checked = True
                Else
                    barchkDocsOnBottom.Checked = False
                End If
            Else
                ' tab page selected is not cabient
                barchkFolderIndexes.Checked = False
                barchkDocsOnBottom.Checked = False
                barchkFolderIndexes.Enabled = False
                barchkDocsOnBottom.Enabled = False

            End If

        Catch exp As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Find-or-create for the Cabinet Search tab, following the same steps as OpenManagement. The
    ''' search form stays hidden while it is embedded and becomes visible only after its page is
    ''' selected.
    ''' </summary>
    Private Sub OpenCabinetSearch()

        Try

            Dim IsSearchOpen As Boolean = False
            For intLoop As Integer = 0 To tabctrlCabinets.TabPages.Count - 1
                If (TypeOf (tabctrlCabinets.TabPages(intLoop).Tag) Is frmCabinetSearch) Then
                    tabctrlCabinets.SelectedTabPage = tabctrlCabinets.TabPages(intLoop)
                    IsSearchOpen = True
                End If
            Next

            If IsSearchOpen = False Then
                Dim CabinetPage As New DevExpress.XtraTab.XtraTabPage
                CabinetPage.Text = "Cabinet Search"
                tabctrlCabinets.TabPages.Add(CabinetPage)
                Dim SearchForm As New frmCabinetSearch
                SearchForm.Visible = False
                SearchForm.ShowInTaskbar = False
                SearchForm.Hide()
                SearchForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                SearchForm.Dock = DockStyle.Fill
                SearchForm.TopLevel = False
                CabinetPage.Controls.Add(SearchForm)
                CabinetPage.Tag = SearchForm
                tabctrlCabinets.SelectedTabPage = CabinetPage
                ' Making the form visible last means it first appears already docked inside the
                ' selected page.
                SearchForm.Visible = True
            End If

        Catch exp As Exception
            XtraMessageBox.Show(exp.Message, MsgCaption, _
                           MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub barsubbtnCabinetSearch_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles barsubbtnCabinetSearch.ItemClick
        OpenCabinetSearch()
    End Sub

    Private Sub BarButtonItem1_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        Call New frmImportFolders().ShowDialog()
    End Sub

    ''' <summary>
    ''' Shows the About box centred on this form. If that fails, the application version number is
    ''' shown instead of the error text.
    ''' </summary>
    Private Sub BarButtonItem2_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem2.ItemClick
        Try
            Dim frm As New frmAbout
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()

        Catch exp As Exception
            XtraMessageBox.Show(My.Application.Info.Version.ToString, MsgCaption, _
                           MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' This handler belongs to a menu item whose Visibility is Never. It calls
    ''' busOther.MakeOfficeOpenInsideBrowser and reports "ok" when the call returns.
    ''' </summary>
    Private Sub BarButtonItem3_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem3.ItemClick
        Try
            Dim oth As New busOther
            oth.MakeOfficeOpenInsideBrowser()
            MsgBox("ok")
        Catch exp As Exception
            XtraMessageBox.Show(exp.Message, MsgCaption, _
                           MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try

    End Sub
    ''' <summary>
    ''' The Home tab buttons call the same methods as the matching menu items, so both paths behave
    ''' the same way.
    ''' </summary>
    Private Sub btnOpenCabinet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenCabinet.Click
        PickCabinetToOpen()
    End Sub

    Private Sub btnOpenManagement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenManagement.Click
        OpenManagement()
    End Sub

    Private Sub btnOpenCabinetSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenCabinetSearch.Click
        OpenCabinetSearch()
    End Sub

    ''' <summary>
    ''' Looks for the compiled help file in the application's own folder and opens it through the
    ''' shell. If the file is missing, it offers the online help instead.
    ''' </summary>
    Private Sub BarButtonItem4_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem4.ItemClick
        Try
            If System.IO.File.Exists(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "FXPS.chm")) Then
                Process.Start(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "FXPS.chm"))
            Else

                If XtraMessageBox.Show("Unable to locate the local help file.  Do you wish to try the internet based help system?", Core.SharedItems.MsgCaption, MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    OpenInternetHelp()
                End If

            End If
        
        Catch exp As Exception
            XtraMessageBox.Show(exp.Message, Core.SharedItems.MsgCaption, MessageBoxButtons.OK)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the online help address through Process.Start, which hands it to the system's default
    ''' handler. Any failure is shown in a message box.
    ''' </summary>
    Private Sub OpenInternetHelp()
        Try
            Process.Start("http://www.help-portal.example/internethelpsystem")
        Catch exp As Exception
            XtraMessageBox.Show(exp.Message, MsgCaption, MessageBoxButtons.OK)
        End Try
    End Sub
    ''' <summary>
    ''' The menu item for online help goes straight to the same routine the missing-local-file
    ''' prompt uses.
    ''' </summary>
    Private Sub BarButtonItem5_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem5.ItemClick
        OpenInternetHelp()
    End Sub
#End Region


End Class
