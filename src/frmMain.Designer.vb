<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMain
    Inherits Form

    Private Sub InitializeComponent()
        Me.lblKey = New Label()
        Me.txtKey = New TextBox()
        Me.txtText = New TextBox()
        Me.btnEncrypt = New Button()
        Me.btnDecrypt = New Button()
        Me.SuspendLayout()
        Me.lblKey.AutoSize = True
        Me.lblKey.Location = New Point(12, 15)
        Me.lblKey.Text = "Key:"
        Me.txtKey.Location = New Point(60, 12)
        Me.txtKey.Name = "txtKey"
        Me.txtKey.Size = New Size(312, 20)
        Me.txtText.Location = New Point(12, 40)
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New Size(360, 160)
        Me.btnEncrypt.Location = New Point(216, 210)
        Me.btnEncrypt.Name = "btnEncrypt"
        Me.btnEncrypt.Text = "Encrypt"
        Me.btnDecrypt.Location = New Point(297, 210)
        Me.btnDecrypt.Name = "btnDecrypt"
        Me.btnDecrypt.Text = "Decrypt"
        Me.ClientSize = New Size(384, 245)
        Me.Controls.AddRange(New Control() {Me.lblKey, Me.txtKey, Me.txtText, Me.btnEncrypt, Me.btnDecrypt})
        Me.Text = "Security"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblKey As Label
    Friend WithEvents txtKey As TextBox
    Friend WithEvents txtText As TextBox
    Friend WithEvents btnEncrypt As Button
    Friend WithEvents btnDecrypt As Button
End Class
