Public Class StartTests
    <Fact>
    Sub FirstStartGivesTheSamplesAndTheNextStartReadsThemBack()
        OnUi(Sub(folder)
                 Dim f = Start(StartAnswers(Ans("LoginForm2", "OK", "secret1")))
                 Assert.Equal({"Nile Books", "Clams Casino", "Left Bank"}, Entries(f))
                 f.Close()
                 Assert.True(File.Exists(Path.Combine(folder, "HarpPassSystemQ.hps")))
                 f = Start(StartAnswers(Ans("LoginForm1", "OK", "secret1")))
                 Assert.Equal({"Nile Books", "Clams Casino", "Left Bank"}, Entries(f))
                 Assert.Equal("www.nilebooks.com", f.TextBoxWebSite.Text)
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Sub AListWhoseEntriesWereAllDeletedOpensAgain()
        OnUi(Sub(folder)
                 Dim f = Start(StartAnswers(Ans("LoginForm2", "OK", "secret1")))
                 For i = 1 To 3
                     Act(Sub() f.ButtonDelete.PerformClick(), Ans("MessageBoxForm", "Yes"))
                 Next
                 f.Close()
                 f = Start(StartAnswers(Ans("LoginForm1", "OK", "secret1")))
                 Assert.Empty(Entries(f))
                 Assert.Equal("Click 'New' to start adding passwords.", f.ComboBoxInstitution.Text)
                 f.Close()
             End Sub)
    End Sub
End Class
