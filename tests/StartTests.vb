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
End Class
