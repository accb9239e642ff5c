Imports System.Windows.Forms

''' <summary>
''' Drives modal windows in form tests: while an action runs, each window that opens (a message
''' box or a dialog) is handed to the handler, which fills it and closes it. Message boxes are
''' closed with the answer given, and their texts are returned.
''' </summary>
Public Module UiHelper

    Public Function RunWithDialogs(ByVal action As Action, Optional ByVal answer As DialogResult = DialogResult.OK, Optional ByVal handler As Action(Of Form) = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Dim before As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim seen As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If before.Contains(f) OrElse Not f.Visible OrElse seen.Contains(f) Then Continue For
                                       seen.Add(f)
                                       If f.GetType.Name.Contains("MessageBox") Then
                                           messages.Add(MessageText(f))
                                           f.DialogResult = answer
                                           f.Close()
                                       ElseIf handler IsNot Nothing Then
                                           handler(f)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return messages
    End Function

    ''' <summary>The text of a Mono message box, read from its private field.</summary>
    Private Function MessageText(ByVal box As Form) As String
        For Each field In box.GetType.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If field.FieldType Is GetType(String) AndAlso field.Name.ToLower.Contains("text") Then Return CStr(field.GetValue(box))
        Next
        Return box.Text
    End Function

End Module
