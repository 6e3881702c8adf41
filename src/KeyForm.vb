Public Class KeyForm
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' What is not a number is stored as 0, which Form1.ValidateKeyCode refuses.
        Dim keyCode As Long
        Long.TryParse(Trim(TextBoxKeyCode.Text), keyCode)
        Form1.setKeyCode(keyCode)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
