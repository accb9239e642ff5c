Imports GarroLia.Docs.Framework.Core.SharedItems
Imports DevExpress.XtraEditors
''' <summary>
''' Previews one file at a time by choosing one of three full-window hosts from the file's
''' extension: a VintaSoft image viewer, the DSOFramer Office control from the designer, or a
''' WebBrowser. The image and browser hosts are thrown away and rebuilt on each preview of their
''' kind. The Office control is reused by closing its document and opening the next one. Whichever
''' host was used last is brought to the front so it covers the others.
''' </summary>
Public Class frmPreview
    Inherits XtraForm

#Region "Fields"

    ''' <summary>
    ''' Holds only the viewer from the latest image preview, because PreViewDoc replaces it each
    ''' time.
    ''' </summary>
    Dim tifViewer As Vintasoft.Imaging.ImageViewer
    Dim webViewer As WebBrowser

#End Region

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.tifViewer = New Vintasoft.Imaging.ImageViewer()
        Me.tifViewer.Dock = DockStyle.Fill
        Me.webViewer = New WebBrowser()
        Me.webViewer.Dock = DockStyle.Fill

        ' Both start hidden, while the replacements that PreViewDoc builds are visible by default.
        Me.tifViewer.Visible = False
        Me.webViewer.Visible = False

        Me.Controls.Add(webViewer)
        Me.Controls.Add(tifViewer)

    End Sub


#Region " Methods "

    ''' <summary>
    ''' Each host is released in its own Try so that one failure does not stop the rest. The Office
    ''' control is only closed and hidden, not disposed, so PreViewDoc can show it again.
    ''' </summary>
    Public Sub DisposeOfViewers()
        Try
            If Me.tifViewer IsNot Nothing AndAlso Not (Me.tifViewer.IsDisposed) Then
                Me.tifViewer.Dispose()
            End If
        Catch ex As Exception
            'Do nothing - keep on processing.
        End Try

        Try
            If Me.webViewer IsNot Nothing AndAlso Not (Me.webViewer.IsDisposed) Then
                Me.webViewer.Dispose()
            End If
        Catch ex As Exception
            'Do nothing - keep on processing.
        End Try

        Try
            If Me.AxFramerControl1 IsNot Nothing AndAlso Not (Me.AxFramerControl1.IsDisposed) Then
                Me.AxFramerControl1.Close()
                Me.AxFramerControl1.Hide()
            End If
        Catch ex As Exception
            'Do nothing - keep on processing.
        End Try
    End Sub

    Public Sub PreViewDoc(ByVal PathToDoc As String)
        Try
            Dim strExtension As String
            ' Trim and lower-case make the match exact, so "Scan.TIF " gives ".tif". A path with
            ' no extension matches no list and goes to Case Else.
            strExtension = IO.Path.GetExtension(PathToDoc).Trim().ToLower()
            Select Case strExtension
                Case ".bmp", ".emf", ".gif", ".ico", ".jpg", ".jpeg", ".png", ".tif", ".tiff", ".wmf"
                    If Me.tifViewer IsNot Nothing AndAlso Not (Me.tifViewer.IsDisposed) Then
                        Me.tifViewer.Dispose()
                        'wait for it to finish Disposing - Not instantaneous
                        While (Me.tifViewer.Disposing)
                            Threading.Thread.Sleep(20)
                        End While
                    End If
                    ' A new viewer per image means its Images collection holds only this file.
                    tifViewer = New Vintasoft.Imaging.ImageViewer()
                    tifViewer.SizeMode = Vintasoft.Imaging.ImageSizeMode.AutoZoom
                    tifViewer.Dock = DockStyle.Fill

                    tifViewer.Images.Add(PathToDoc)
                    Me.Controls.Add(tifViewer)
                    ' Every host docks to Fill, so the one at the front is the one shown.
                    tifViewer.BringToFront()

                Case ".doc", ".docx", ".docm", ".rtf", ".ppt", ".pptx", ".pptm", ".xls", ".xlsx", ".xlsm", ".xlsb", ".csv"
                    ' The same control serves every Office file, so any open document is closed
                    ' before the next is opened.
                    If Me.AxFramerControl1 IsNot Nothing AndAlso Not (Me.AxFramerControl1.IsDisposed) Then
                        Me.AxFramerControl1.Close()
                    End If
                    ' Show undoes the Hide done in DisposeOfViewers.
                    Me.AxFramerControl1.Show()
                    Me.AxFramerControl1.Open(PathToDoc)
                    Me.AxFramerControl1.BringToFront()
                ' Any extension not listed above lands here, and the path is navigated to as a
                ' URL.
                Case Else
                    If Me.webViewer IsNot Nothing AndAlso Not (Me.webViewer.IsDisposed) Then
                        Me.webViewer.Dispose()
                        'wait for it to finish Disposing - Not instantaneous
                        While (Me.webViewer.Disposing)
                            Threading.Thread.Sleep(20)
                        End While
                    End If
                    webViewer = New WebBrowser()
                    webViewer.Dock = DockStyle.Fill

                    Me.Controls.Add(webViewer)
                    webViewer.Navigate(PathToDoc)
                    webViewer.BringToFront()
            End Select
        Catch ex As Exception
            ' Any failure in a branch, such as an unreadable image or a null path, is shown in a
            ' message box instead of being passed to the caller.
            XtraMessageBox.Show(ex.Message, MsgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

#End Region

    Private Sub frmPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
