Imports System.Text

''' <summary>
''' These tests cover the login's path at start: first start with samples, failed logins that bring
''' the dialog back, a password change, and a key code that is refused.
''' </summary>
Public Class StartTests
    <Fact>
    Sub FirstStartGivesTheSamplesAndTheNextStartReadsThemBack()
        OnUi(Sub(folder)
                 Dim f = NewList("secret1")
                 Assert.Equal(Samples, Entries(f))
                 f.Close()
                 Dim list As Byte() = File.ReadAllBytes(Path.Combine(folder, "HarpPassSystemQ.hps"))
                 ' Neither UTF-8 nor UTF-16 decoding of the list file shows the name "Nile Books",
                 ' so the entries are not stored as plain text.
                 For Each plain In {Encoding.UTF8, Encoding.Unicode}
                     Assert.DoesNotContain("Nile Books", plain.GetString(list))
                 Next
                 f = Open("secret1")
                 Assert.Equal(Samples, Entries(f))
                 Assert.Equal("www.nilebooks.com", f.TextBoxWebSite.Text)
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Sub AWrongOrShortPasswordBringsTheLoginBack()
        OnUi(Sub(folder)
                 NewList("secret1").Close()
                 ' "secret2" is wrong and "secre" has only five characters. Each brings LoginForm1
                 ' back, and Start's Act checks that all three answers were used.
                 Dim f = StartInTrial(Ans("LoginForm1", "OK", "secret2"), Ans("LoginForm1", "OK", "secre"), Ans("LoginForm1", "OK", "secret1"))
                 Assert.Equal(Samples, Entries(f))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Sub AFileThatIsNotAHarpListIsTreatedLikeAWrongPassword()
        OnUi(Sub(folder)
                 NewList("secret1").Close()
                 Dim list As String = Path.Combine(folder, "HarpPassSystemQ.hps")
                 Dim good As Byte() = File.ReadAllBytes(list)
                 ' The text file is refused with the correct password, and the login is shown
                 ' again.
                 File.WriteAllText(list, "This is not a list of passwords, only a text file of some length.")
                 Dim f = StartInTrial(Ans("LoginForm1", "OK", "secret1"),
                               Ans("LoginForm1", "OK", setup:=Sub(login)
                                                                  ' The setup runs while the second login is open, so
                                                                  ' the good list is back in place before OK is
                                                                  ' clicked.
                                                                  File.WriteAllBytes(list, good)
                                                                  DirectCast(login, Harp.LoginForm1).TextBoxPassword.Text = "secret1"
                                                              End Sub))
                 Assert.Equal(Samples, Entries(f))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Sub ChangingThePasswordOpensTheListWithTheNewOneOnly()
        OnUi(Sub(folder)
                 NewList("secret1").Close()
                 ' A new password shorter than six characters is refused, and the dialog stays.
                 StartInTrial(Ans("LoginForm1", "OK", "secret1", tick:=True),
                       Ans("LoginForm2", "OK", "short"), Ans("LoginForm2", "OK", "newpass1")).Close()
                 ' The old password no longer opens the list: the first answer brings the login
                 ' back, and the new password is then accepted.
                 Dim f = StartInTrial(Ans("LoginForm1", "OK", "secret1"), Ans("LoginForm1", "OK", "newpass1"))
                 Assert.Equal(Samples, Entries(f))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Sub AListWhoseEntriesWereAllDeletedOpensAgain()
        OnUi(Sub(folder)
                 Dim f = NewList("secret1")
                 ' Three deletes answered Yes remove all three samples.
                 For i = 1 To 3
                     Act(Sub() f.ButtonDelete.PerformClick(), Ans("MessageBoxForm", "Yes"))
                 Next
                 ' With no entry left, Delete, Undo and the drop-down of an edit have none to act on.
                 Act(Sub() f.ButtonDelete.PerformClick())
                 ' Even with no entries, Undo still shows its message box.
                 Act(Sub() f.ButtonUndo.PerformClick(), Ans("MessageBoxForm", "OK"))
                 f.ButtonEdit.PerformClick()
                 f.TextBoxComments.Text = "typed"
                 ' The drop-down is opened while editing an empty list, which must not throw
                 ' before the window closes and saves.
                 f.ComboBoxInstitution.DroppedDown = True
                 f.Close()
                 f = Open("secret1")
                 Assert.Empty(Entries(f))
                 ' An empty list opens with this prompt as the combo box's text instead of an
                 ' entry.
                 Assert.Equal("Click 'New' to start adding passwords.", f.ComboBoxInstitution.Text)
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Sub AKeyCodeThatFailsIsNotKeptAndTheTrialGoesOn()
        OnUi(Sub(folder)
                 ' KeyForm accepts the 11-digit number. ValidateKeyCode refuses it, and the trial
                 ' goes on to LoginForm2, because no list exists yet.
                 Dim f = Start(Ans("KeyForm", "OK", "12345678901"), Ans("LoginForm2", "OK", "secret1"))
                 Assert.Equal(Samples, Entries(f))
                 Assert.False(f.ValidateKeyCode(f.getKeyCode()))
                 ' The refused code is not kept: the stored key code is "0".
                 Assert.Equal("0", GetSetting("Harp Password", "User Info", "Key Code"))
                 f.Close()
             End Sub)
    End Sub
End Class
