Public Class LoginForm2
    ' Until OK is clicked, Cancel, or closing the window, leaves the master password as it was.
    Private Sub LoginForm2_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then
            Form1.loginState = 1
            TextBoxPassword.Text = ""
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Form1 opens no list with a shorter master password. The dialog says so itself: under Mono
        ' a MsgBox shown from a dialog that is never disposed can crash the program at its exit.
        If TextBoxPassword.Text.Length < Form1.minHarpPasswordLength Then
            Label1.Text = "It needs at least " & Form1.minHarpPasswordLength & " characters:"
            Return
        End If
        Form1.harpPassword = TextBoxPassword.Text
        Form1.loginState = 0
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
