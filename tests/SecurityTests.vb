Imports System.Security.Cryptography
Imports encrypto

Public Class SecurityTests

    ''' <summary>
    ''' Clicks the named button and returns the text box, where btn_Click writes its result.
    ''' </summary>
    Private Function Click(form As Form, button As String) As String
        CType(form.Controls(button), Button).PerformClick()
        Return form.Controls("txtText").Text
    End Function

    <Fact>
    Public Sub StartOpensTheMainWindowAndKeepsRunning()
        Using program = Process.Start("mono", GetType(frmMain).Assembly.Location)
            ' If the process is still running after five seconds, the window opened and stayed up;
            ' Kill then ends it.
            Assert.False(program.WaitForExit(5000))
            program.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub EncryptAndDecryptThroughTheMainWindow()
        Using form As New frmMain()
            form.Show()
            form.Controls("txtKey").Text = "s3cret"
            form.Controls("txtText").Text = "Hello world"
            ' A fixed expected ciphertext means Encrypt must give the same output each time for
            ' the same key and text.
            Assert.Equal("9MthSrMpgOhVqRSf8CTc0Q==", Click(form, "btnEncrypt"))
            Assert.Equal("Hello world", Click(form, "btnDecrypt"))
            ' Non-ASCII characters check that the round trip keeps more than plain ASCII text.
            form.Controls("txtText").Text = "Grüße"
            Click(form, "btnEncrypt")
            Assert.Equal("Grüße", Click(form, "btnDecrypt"))
        End Using
    End Sub

    <Fact>
    Public Sub DecryptRejectsTextThatIsNotBase64OrTheWrongKey()
        Assert.Throws(Of FormatException)(Function() New clsSecurity("s3cret").Decrypt("not base64!"))
        ' With the wrong key, the test expects a cryptographic error instead of wrong plaintext.
        Assert.Throws(Of CryptographicException)(Function() New clsSecurity("wrong").Decrypt("9MthSrMpgOhVqRSf8CTc0Q=="))
    End Sub

End Class
