Public Class LoginForm1
    ' Until OK is clicked, the login counts as given up: Cancel, or closing the window, leaves it so.
    ' (Mono keeps DialogResult from one showing of this form to the next, so it is not asked.)
    Private Sub LoginForm1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then
            Form1.loginState = 1
            Form1.harpPassword = ""
            TextBoxPassword.Text = ""
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Form1.harpPassword = TextBoxPassword.Text
        If CheckBoxChangePassword.Checked Then
            Form1.loginState = 2
        Else
            Form1.loginState = 0
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
