' Requests a registration code from a remote document-transfer service and accepts an activation
' key from the user. Generating a code takes the service's code, reverses it and pads it with
' random characters for the user to copy. Registering first checks the trimmed key locally: every
' third character plus the last is decrypted through busOther. If that succeeds, the key is sent
' back to the service and the form closes. Each click handler catches exceptions and shows the
' message instead of letting them escape.
Imports GarroLia.Docs.Framework.Core.SharedItems
Imports GarroLia.Docs.Framework.Business
Public Class frmClientRegister

    Private Sub btnGenerateNewCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerateNewCode.Click
        Try
            Dim t As Type = Nothing
            Dim bus As busDocumentTransfer = Nothing

            t = GetType(busDocumentTransfer)
            ' Activator.GetObject only builds a remoting proxy, so an unreachable server surfaces
            ' at the GetNewCode call below and lands in the Catch.
            bus = _
                CType(Activator.GetObject _
                    (t, GetRemotingPath_DocumentTransfer), _
                 busDocumentTransfer)

            Dim regString As String = bus.GetNewCode("Unregistered")

            Dim newString As String = String.Empty

            Dim CharCounter As Integer

            ' Walks from the last index down to 0, so "ABC" becomes "CBA".
            For CharCounter = regString.Length - 1 To 0 Step -1
                newString &= regString.Substring(CharCounter, 1)
            Next

            ' The result is 20 characters longer than the service code: 10 random characters, the
            ' reversed code, then 10 more.
            Me.txtGeneratedCode.Text = Business.RandomPassword.Generate(10) & newString & Business.RandomPassword.Generate(10)

        Catch err As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(err.Message, MsgCaption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnCopyGeneeratedCodeToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyGeneeratedCodeToClipboard.Click
        Try
            ' Trim drops surrounding whitespace so only the code itself reaches the clipboard.
            My.Computer.Clipboard.SetText(Me.txtGeneratedCode.Text.Trim)

            DevExpress.XtraEditors.XtraMessageBox.Show("Clipboard loaded with registration code.", MsgCaption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)

        Catch err As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(err.Message, MsgCaption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when any step throws, such as a too-short key or a failed decrypt. Otherwise
    ''' it returns True once decryption completes.
    ''' </summary>
    Private Function IsRegistrationKeyValid(ByVal tmpKey As String) As Boolean
        Try
            Dim conString As String
            Dim CharCounter As Integer

            'first remove extra band aid characters (obfuscation from PC to PC)
            conString = tmpKey
            Dim straightString As String = String.Empty
            ' Keeps indices 0, 3, 6 and so on; for a 10-character key "abcdefghij" this yields
            ' "adgj".
            For CharCounter = 0 To conString.ToCharArray.Length - 1 Step 3
                straightString &= conString.Substring(CharCounter, 1)
            Next
            ' Always appends the final character, even if the loop already took it, so "adgj"
            ' becomes "adgjj".
            straightString &= conString.Substring(conString.ToCharArray.Length - 1, 1)

            Dim bus As New busOther
            Dim outstring As String = bus.Decrypt(straightString.Trim).Trim

            Dim split() As String
            split = outstring.Split(";"c)

            Return True

        Catch err As Exception
            Return False
        End Try
    End Function

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Try
            ' Rejects blank input before IsRegistrationKeyValid, where an empty string would make
            ' Substring throw.
            If String.IsNullOrEmpty(Me.txtRegisterKey.Text.Trim) Then
                DevExpress.XtraEditors.XtraMessageBox.Show("Please enter a key first.  If you need a key please contact registration@softvendor.example.", MsgCaption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Exit Sub
            End If

            If IsRegistrationKeyValid(Me.txtRegisterKey.Text.Trim) = True Then
                Dim t As Type = Nothing
                Dim bus As busDocumentTransfer = Nothing

                t = GetType(busDocumentTransfer)
                bus = _
                    CType(Activator.GetObject _
                        (t, GetRemotingPath_DocumentTransfer), _
                     busDocumentTransfer)

                ' Sends the key as typed (trimmed), not the decrypted form, so the service
                ' receives the same string the user entered.
                bus.WriteActivatedCode(Me.txtRegisterKey.Text.Trim)

                DevExpress.XtraEditors.XtraMessageBox.Show("Registration information saved.", MsgCaption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                ' Closing only after a successful save means a failed write leaves the form open
                ' with the error shown.
                Me.Close()
            Else
                DevExpress.XtraEditors.XtraMessageBox.Show("Invalid registration.  Please try again or contact registration@softvendor.example.", MsgCaption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            End If
        Catch err As Exception
            DevExpress.XtraEditors.XtraMessageBox.Show(err.Message, MsgCaption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End Try
    End Sub

End Class
