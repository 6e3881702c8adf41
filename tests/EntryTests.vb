Imports System.Reflection

''' <summary>
''' Each test runs inside OnUi on the program's own thread with a fresh folder, so NewList always
''' meets no list file and starts from the three samples. A later Open in the same test reads back
''' what the closed window wrote to that folder.
''' </summary>
Public Class EntryTests
    ''' <summary>
    ''' These are the four fields of the sample entry "Nile Books", in the order Fields returns
    ''' them. The sort test uses them to check that the fields moved along with the entry's name.
    ''' </summary>
    Private ReadOnly nile As String() = {"www.nilebooks.com", "myfirstname", "mybirthday", "Lower Nile.  Hire Amazon."}

    ''' <summary>
    ''' Every expected array in these tests uses this order: web site, user name, password,
    ''' comments.
    ''' </summary>
    Private Function Fields(f As Harp.Form1) As String()
        Return {f.TextBoxWebSite.Text, f.TextBoxUserName.Text, f.TextBoxPassword.Text, f.TextBoxComments.Text}
    End Function

    <Fact>
    Sub ChoosingAnInstitutionShowsItsFields()
        OnUi(Sub(folder)
                 Dim f = NewList("secret1")
                 ' Index 2 is "Left Bank", the third name in Samples. Setting SelectedIndex alone
                 ' fills the fields, with no button clicked.
                 f.ComboBoxInstitution.SelectedIndex = 2
                 Assert.Equal({"www.leftbank.com", "mylastname", "mycatsbirthday", "No phishing in the Left Bank."}, Fields(f))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Sub ANewEntryIsThereAtTheNextStart()
        OnUi(Sub(folder)
                 Dim f = NewList("secret1")
                 f.ButtonNew.PerformClick()
                 ' Typed into the box's edit part, key by key as a user does (Mono keeps it in textbox_ctrl):
                 ' the list's selection is then cleared, which setting ComboBox.Text does not do.
                 Dim edit As TextBox = GetType(ComboBox).GetField("textbox_ctrl", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f.ComboBoxInstitution)
                 ' &H102 is the Windows WM_CHAR message. Each call to the text box's WndProc
                 ' delivers one typed character, just as a key press would.
                 Dim wndProc As MethodInfo = GetType(TextBox).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
                 For Each key As Char In "Harbour Bank"
                     wndProc.Invoke(edit, {Message.Create(edit.Handle, &H102, New IntPtr(AscW(key)), IntPtr.Zero)})
                 Next
                 f.TextBoxWebSite.Text = "www.harbourbank.com"
                 f.TextBoxUserName.Text = "me"
                 f.TextBoxPassword.Text = "anchor42"
                 f.TextBoxComments.Text = "savings"
                 ' Save comes before Close so that the reopened list holds the new entry.
                 f.ButtonSave.PerformClick()
                 f.Close()
                 f = Open("secret1")
                 ' The new entry is added after the three samples, so it sits at index 3.
                 Assert.Equal(Samples.Concat({"Harbour Bank"}), Entries(f))
                 f.ComboBoxInstitution.SelectedIndex = 3
                 Assert.Equal({"www.harbourbank.com", "me", "anchor42", "savings"}, Fields(f))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Sub ASavedEditStaysAndUndoPutsBackTheStoredValues()
        OnUi(Sub(folder)
                 Dim f = NewList("secret1")
                 ' The first edit is saved. The second edit is undone, so Undo has to restore
                 ' "newname" rather than the original "myfirstname".
                 f.ButtonEdit.PerformClick()
                 f.TextBoxUserName.Text = "newname"
                 f.ButtonSave.PerformClick()
                 f.ButtonEdit.PerformClick()
                 f.TextBoxPassword.Text = "changed"
                 f.TextBoxComments.Text = "changed"
                 ' Undo shows a message box, which is answered OK. Password and comments then go
                 ' back to their saved values.
                 Act(Sub() f.ButtonUndo.PerformClick(), Ans("MessageBoxForm", "OK"))
                 Assert.Equal({"www.nilebooks.com", "newname", "mybirthday", "Lower Nile.  Hire Amazon."}, Fields(f))
                 f.Close()
                 f = Open("secret1")
                 Assert.Equal("newname", f.TextBoxUserName.Text)
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Sub DeleteRemovesTheEntryOnlyOnYes()
        OnUi(Sub(folder)
                 Dim f = NewList("secret1")
                 f.ComboBoxInstitution.SelectedIndex = 1
                 ' No leaves all three entries. Yes removes "Clams Casino" at index 1, and the
                 ' entry that moves into index 1, "Left Bank", is then shown.
                 Act(Sub() f.ButtonDelete.PerformClick(), Ans("MessageBoxForm", "No"))
                 Assert.Equal(Samples, Entries(f))
                 Act(Sub() f.ButtonDelete.PerformClick(), Ans("MessageBoxForm", "Yes"))
                 Assert.Equal({"Nile Books", "Left Bank"}, Entries(f))
                 Assert.Equal("www.leftbank.com", f.TextBoxWebSite.Text)
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Sub SortOnYesPutsTheEntriesInOrderWithTheirOwnFields()
        OnUi(Sub(folder)
                 Dim f = NewList("secret1")
                 ' Sort asks first, and answering No keeps the order of first start.
                 Act(Sub() f.ButtonSort.PerformClick(), Ans("MessageBoxForm", "No"))
                 Assert.Equal(Samples, Entries(f))
                 Act(Sub() f.ButtonSort.PerformClick(), Ans("MessageBoxForm", "Yes"))
                 ' After Yes the names are in alphabetical order and the first of them is shown.
                 Assert.Equal({"Clams Casino", "Left Bank", "Nile Books"}, Entries(f))
                 Assert.Equal("www.clamscasino.com", f.TextBoxWebSite.Text)
                 f.ComboBoxInstitution.SelectedIndex = 2
                 ' "Nile Books" moved from index 0 to index 2 and still shows its own fields. This
                 ' proves that the fields were sorted together with the names.
                 Assert.Equal(nile, Fields(f))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Sub EachCopyButtonPutsItsFieldOnTheClipboard()
        OnUi(Sub(folder)
                 Dim f = NewList("secret1")
                 ' Each copy button puts its own field on the clipboard, even though the window is
                 ' not in edit mode.
                 f.ButtonWebSite.PerformClick()
                 Assert.Equal("www.nilebooks.com", Clipboard.GetText())
                 f.ButtonUserName.PerformClick()
                 Assert.Equal("myfirstname", Clipboard.GetText())
                 f.ButtonPassword.PerformClick()
                 Assert.Equal("mybirthday", Clipboard.GetText())
                 f.Close()
             End Sub)
    End Sub

    ' The password generator's dialog, answered with a length, the character groups and the backup.
    Private Function Generate(length As Integer, lower As Boolean, upper As Boolean, numbers As Boolean, symbols As Boolean, backup As Boolean) As Answer
        ' A setup is used here instead of Text and Tick. The driver's default would tick every
        ' check box alike and could not set the NumericUpDown.
        Return Ans("DialogParameters", "Generate", setup:=Sub(d)
                                                             Dim p As Harp.DialogParameters = d
                                                             p.NumericUpDownPasswordLength.Value = length
                                                             p.CheckBoxLowerCase.Checked = lower
                                                             p.CheckBoxUpperCase.Checked = upper
                                                             p.CheckBoxNumbers.Checked = numbers
                                                             p.CheckBoxSymbols.Checked = symbols
                                                             p.CheckBoxBackup.Checked = backup
                                                         End Sub)
    End Function

    <Fact>
    Sub GenerateHonoursTheDialog()
        OnUi(Sub(folder)
                 Dim f = NewList("secret1")
                 f.ButtonEdit.PerformClick()
                 ' Enough characters in the groups: no character twice, and one of each group.
                 Act(Sub() f.ButtonGenerate.PerformClick(), Generate(16, False, False, True, True, True))
                 Dim generated As String = f.TextBoxPassword.Text
                 ' The pattern accepts the 10 digits and 10 symbols, 20 characters in all. That is
                 ' enough for 16 characters with none repeated.
                 Assert.Matches("^[0-9!@#$%^*/\\?]{16}$", generated)
                 ' Sixteen distinct characters in a 16-character password means none appears
                 ' twice.
                 Assert.Equal(16, generated.Distinct().Count())
                 Assert.Matches("[0-9]", generated)
                 Assert.Matches("[!@#$%^*/\\?]", generated)
                 ' With backup ticked, the replaced password "mybirthday" is written at the front
                 ' of the comments, and the old comments stay at the end.
                 Assert.StartsWith("Password backup: mybirthday", f.TextBoxComments.Text)
                 Assert.EndsWith("Lower Nile.  Hire Amazon.", f.TextBoxComments.Text)
                 ' Fewer characters than the length: they repeat. No backup: the comments stay.
                 Dim comments As String = f.TextBoxComments.Text
                 Act(Sub() f.ButtonGenerate.PerformClick(), Generate(12, False, False, True, False, False))
                 ' Only the 10 digits are allowed, so a 12-character password must repeat at least
                 ' one of them.
                 Assert.Matches("^[0-9]{12}$", f.TextBoxPassword.Text)
                 Assert.Equal(comments, f.TextBoxComments.Text)
                 ' No group ticked: lower case.
                 Act(Sub() f.ButtonGenerate.PerformClick(), Generate(8, False, False, False, False, False))
                 ' With every group unticked, the generator falls back to lower-case letters.
                 Assert.Matches("^[a-z]{8}$", f.TextBoxPassword.Text)
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Sub HidePasswordMasksItAndStaysSo()
        OnUi(Sub(folder)
                 Dim f = NewList("secret1")
                 f.CheckBoxHide.Checked = True
                 ' Ticking Hide masks the password at once. The reopen below shows that the choice
                 ' is stored and brought back at the next start.
                 Assert.Equal("*"c, f.TextBoxPassword.PasswordChar)
                 f.Close()
                 f = Open("secret1")
                 Assert.True(f.CheckBoxHide.Checked)
                 Assert.Equal("*"c, f.TextBoxPassword.PasswordChar)
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Sub StayOnTopUntickedStaysSo()
        OnUi(Sub(folder)
                 Dim f = NewList("secret1")
                 f.CheckBoxStay.Checked = True
                 Assert.True(f.TopMost)
                 f.CheckBoxStay.Checked = False
                 ' Unticking after ticking must clear TopMost. The next start must then also leave
                 ' the window not on top.
                 Assert.False(f.TopMost)
                 f.Close()
                 f = Open("secret1")
                 Assert.False(f.TopMost)
                 Assert.False(f.CheckBoxStay.Checked)
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Sub AStartBacksUpTheListAndMovesAnOlderBackupOn()
        OnUi(Sub(folder)
                 NewList("secret1").Close()
                 Dim list As String = Path.Combine(folder, "HarpPassSystemQ.hps")
                 ' The backups sit next to the list and are numbered 1 to 3 in their file names.
                 Dim back As Func(Of Integer, String) = Function(n) Path.Combine(folder, "HarpPassSystemQback" & n & ".hps")
                 Dim saved As Byte() = File.ReadAllBytes(list)
                 Open("secret1").Close()
                 ' The list was written once, when the first window closed. Open then copies it
                 ' into backup 1 and backup 3, but not into backup 2.
                 Assert.Equal(saved, File.ReadAllBytes(back(1)))
                 Assert.Equal(saved, File.ReadAllBytes(back(3)))
                 Assert.False(File.Exists(back(2)))
                 File.WriteAllText(back(1), "older")
                 ' Backup 1 is dated two days before the list, so the next start moves it to
                 ' backup 2 and writes a fresh copy into backup 1.
                 File.SetLastWriteTime(back(1), File.GetLastWriteTime(list).AddDays(-2))
                 Open("secret1").Close()
                 Assert.Equal("older", File.ReadAllText(back(2)))
                 Assert.Equal(saved, File.ReadAllBytes(back(1)))
             End Sub)
    End Sub

    <Fact>
    Sub TheTimersSaveAndTheTimeOutClosesTheWindow()
        OnUi(Sub(folder)
                 Dim list As String = Path.Combine(folder, "HarpPassSystemQ.hps")
                 Dim f = NewList("secret1")
                 ' A new list is not written when it is created; the file first appears when
                 ' Timer1 saves it.
                 Assert.False(File.Exists(list))
                 ' Shortening the intervals of Timer1 and TimerTimeout makes them fire within
                 ' RunUntil's 20-second limit.
                 f.Timer1.Interval = 100
                 RunUntil(Function() File.Exists(list))
                 Act(Sub() f.ButtonDelete.PerformClick(), Ans("MessageBoxForm", "Yes"))
                 f.TimerTimeout.Interval = 100
                 ' The time-out closes the default instance of Form1, which disposes it.
                 RunUntil(Function() f.IsDisposed)
                 f = Open("secret1")
                 ' The entry deleted after the timed save is missing at the next start, so closing
                 ' by time-out saved the list too.
                 Assert.Equal({"Clams Casino", "Left Bank"}, Entries(f))
                 f.Close()
             End Sub)
    End Sub

    <Fact>
    Sub NewRefusesAnEntryPastTheMost()
        OnUi(Sub(folder)
                 Dim f = NewList("secret1")
                 Dim nPass As FieldInfo = GetType(Harp.Form1).GetField("nPass", BindingFlags.NonPublic Or BindingFlags.Instance)
                 ' nPass is private, so reflection sets it to the maximum. New then shows a
                 ' message box and adds nothing.
                 nPass.SetValue(f, Harp.Form1.maxPass)
                 Act(Sub() f.ButtonNew.PerformClick(), Ans("MessageBoxForm", "OK"))
                 Assert.Equal(Harp.Form1.maxPass, nPass.GetValue(f))
                 Assert.Equal(Samples, Entries(f))
                 ' nPass is set back to the three entries the list really holds, and only then is
                 ' the window closed.
                 nPass.SetValue(f, Samples.Length)
                 f.Close()
             End Sub)
    End Sub
End Class
