Imports System.Windows.Forms

''' <summary>
''' Wraps the designer-built dialog in string properties that read and write its controls directly,
''' so the form keeps no state of its own. Setters trim their value, and most getters trim as well.
''' The caller sets captions and initial values, shows the form modally, and reads both inputs back
''' once it returns OK. The Pick button fills the second text box from a folder browser.
''' </summary>
Public Class frmGenericAddEdit

#Region "Properties"
    Public Property FormTextProperty() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            ' The value must not be Nothing, because Trim is called on it; the same holds for
            ' every setter here.
            Me.Text = Value.Trim
        End Set
    End Property

    Public Property LabelDescriptionProperty() As String
        Get
            Return lblDescription.Text.Trim
        End Get
        Set(ByVal Value As String)
            Me.lblDescription.Text = Value.Trim
        End Set
    End Property

    Public Property LabelDescription2Property() As String
        Get
            Return lblDescription2.Text.Trim
        End Get
        Set(ByVal Value As String)
            Me.lblDescription2.Text = Value.Trim
        End Set
    End Property

    Public Property UserInputProperty() As String
        Get
            Return txtUserInput.Text.Trim
        End Get
        Set(ByVal Value As String)
            Me.txtUserInput.Text = Value.Trim
        End Set
    End Property

    Public Property UserInput2Property() As String
        Get
            Return txtPick.Text.Trim
        End Get
        Set(ByVal Value As String)
            Me.txtPick.Text = Value.Trim
        End Set
    End Property

    Public Property OkButtonTextProperty() As String
        Get
            Return btnOk.Text
        End Get
        Set(ByVal Value As String)
            Me.btnOk.Text = Value.Trim
        End Set
    End Property

#End Region

#Region "Handles"

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' On a form shown with ShowDialog, setting DialogResult closes it and returns this value
        ' to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnPick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPick.Click
        Try
            Dim folderDlg As New FolderBrowserDialog

            ' Cancelling the folder browser leaves the previous path unchanged.
            If folderDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Assigning through the property trims the path again and writes it to txtPick.
                UserInput2Property = folderDlg.SelectedPath.Trim
            End If
            folderDlg.Dispose()
        Catch ex As Exception

        End Try

    End Sub
#End Region

End Class
