Public Class RegistrationForm
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Form1.checkRegistration judges the number; what is not a number is stored as 0.
        Dim registrationN As Long
        Long.TryParse(Trim(TextBoxRegistrationNumber.Text), registrationN)
        Form1.setRegistrationNumber(registrationN)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
