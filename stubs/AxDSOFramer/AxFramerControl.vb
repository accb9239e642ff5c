' Stands in for the DSOFramer ActiveX control that hosts Office documents (COM is not available): a plain control
' that shows RTF and CSV files in a read-only text box and names any other opened document.
Public Class AxFramerControl
    Inherits UserControl
    Implements ISupportInitialize
    Private ReadOnly box As New RichTextBox With {.Dock = DockStyle.Fill, .ReadOnly = True, .BorderStyle = BorderStyle.None}

    Public Sub New()
        Controls.Add(box)
    End Sub

    Public Property OcxState As AxHost.State

    Public Sub Open(document As Object)
        Dim file = CStr(document)
        Select Case IO.Path.GetExtension(file).ToLower()
            Case ".rtf" : box.LoadFile(file, RichTextBoxStreamType.RichText)
            Case ".csv" : box.LoadFile(file, RichTextBoxStreamType.PlainText)
            Case Else : box.Text = IO.Path.GetFileName(file) & Environment.NewLine & Environment.NewLine & "(Office documents are not displayed here.)"
        End Select
    End Sub

    Public Sub Close()
        box.Clear()
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class
