' Stands in for the DSOFramer ActiveX control that hosts Office documents (COM is not available): a plain control
' that names the opened document instead of rendering it.
Public Class AxFramerControl
    Inherits UserControl
    Implements ISupportInitialize
    Private ReadOnly label As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New()
        Controls.Add(label)
    End Sub

    Public Property OcxState As AxHost.State

    Public Sub Open(document As Object)
        Dim file = CStr(document)
        label.Text = IO.Path.GetFileName(file) & Environment.NewLine & Environment.NewLine & file & Environment.NewLine & Environment.NewLine & "(Office documents are not displayed here.)"
    End Sub

    Public Sub Close()
        label.Text = ""
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class
