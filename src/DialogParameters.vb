''' <summary>
''' Dialog for editing the password-generation settings held in Form1's fields. On load it copies
''' those fields into its controls. OK writes the controls back and closes with DialogResult.OK,
''' while Cancel closes without writing anything. The backup box starts checked only when Form1's
''' password box holds text.
''' </summary>
Public Class DialogParameters
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With every character class unchecked, lowercase is forced on so Form1 always receives at
        ' least one class.
        If Not CheckBoxLowerCase.Checked And Not CheckBoxUpperCase.Checked And Not CheckBoxNumbers.Checked And Not CheckBoxSymbols.Checked Then
            CheckBoxLowerCase.Checked = True
        End If

        Form1.passwordLength = CInt(NumericUpDownPasswordLength.Value)
        Form1.usesLowerCase = CheckBoxLowerCase.Checked
        Form1.usesUpperCase = CheckBoxUpperCase.Checked
        Form1.usesNumbers = CheckBoxNumbers.Checked
        Form1.usesSymbols = CheckBoxSymbols.Checked
        Form1.backupCurrentPassword = CheckBoxBackup.Checked

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CheckBoxNumbers_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxNumbers.CheckedChanged

    End Sub

    Private Sub DialogParameters_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' NumericUpDown throws if Form1.passwordLength lies outside the control's Minimum..Maximum
        ' range.
        NumericUpDownPasswordLength.Value = Form1.passwordLength
        CheckBoxLowerCase.Checked = Form1.usesLowerCase
        CheckBoxUpperCase.Checked = Form1.usesUpperCase
        CheckBoxNumbers.Checked = Form1.usesNumbers
        CheckBoxSymbols.Checked = Form1.usesSymbols
        ' Backup is derived from whether a password currently exists, not from the previously
        ' saved backupCurrentPassword value.
        CheckBoxBackup.Checked = Form1.TextBoxPassword.Text.Length > 0
    End Sub

    Private Sub CheckBoxSymbols_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSymbols.CheckedChanged

    End Sub
End Class
