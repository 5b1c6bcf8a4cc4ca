''' <summary>
''' Window that encrypts or decrypts its text box in place, building a clsSecurity from the key box
''' on each click.
''' </summary>
Public Class frmMain

    Private Sub btn_Click(sender As Object, e As EventArgs) Handles btnEncrypt.Click, btnDecrypt.Click
        Dim security As New clsSecurity(txtKey.Text)
        Try
            ' The clicked button picks the direction, and the result replaces the input, so
            ' clicking the other button reverses it.
            txtText.Text = If(sender Is btnEncrypt, security.Encrypt(txtText.Text), security.Decrypt(txtText.Text))
        Catch ex As Exception
            ' On a failure such as bad input or a wrong key, the message is shown and the text is
            ' left unchanged.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
