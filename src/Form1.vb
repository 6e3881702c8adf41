Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
''' <summary>
''' Holds up to maxPass entries in five parallel string arrays, keeps them in an encrypted file, and
''' runs the view, edit, generate, sort and delete actions. Two flags separate on-screen edits
''' (changed) from list data not yet written (changes), and isOkayToSave blocks writes while the
''' arrays are mid-update or when no list was read.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' VB arrays declared with (maxPass) have maxPass+1 slots, indexes 0 through 2000. ButtonNew
    ''' and readPasswords cap the entry count at maxPass, so the last slot is never filled.
    ''' </summary>
    Public Const maxPass As Integer = 2000
    ''' <summary>
    ''' institution, webSite, userName, password and comments are parallel: index i in each array
    ''' belongs to the same entry, so every insert, delete or swap must touch all five.
    ''' </summary>
    Dim institution(maxPass) As String
    Dim webSite(maxPass) As String
    Dim userName(maxPass) As String
    Dim password(maxPass) As String
    Dim comments(maxPass) As String
    ''' <summary>
    ''' currentPass is the index of the entry shown in the controls, or -1 when the list is empty.
    ''' Code that writes the fields back checks that it is &gt;= 0 first.
    ''' </summary>
    Dim currentPass As Integer
    ''' <summary>
    ''' nPass is the number of entries in use. readPasswords also uses negative values as status: -1
    ''' for no file, -2 when it stopped before the count was read, -3 for a count out of range.
    ''' </summary>
    Dim nPass As Integer
    ''' <summary>
    ''' changes is true when the arrays or header differ from the file. writePasswords writes only
    ''' when it is set and clears it afterwards.
    ''' </summary>
    Dim changes As Boolean
    Public UserPath As String = Application.UserAppDataPath
    ''' <summary>
    ''' Default folder for the list. Form1_Load may replace it from stored settings and then
    ''' rebuilds every file path below from the new value.
    ''' </summary>
    Public PasswordPath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\HarpPassword"
    Public PasswordList As String = PasswordPath & "\HarpPassSystemQ.hps"
    Public PasswordListTmp As String = PasswordPath & "\$HarpPassSystemQ.hps"
    ''' <summary>
    ''' Back1/Back2 form a daily rotation and Back3/Back4 a weekly one; makeBackups moves them.
    ''' </summary>
    Public PasswordListBack1 As String = PasswordPath & "\HarpPassSystemQback1.hps"
    Public PasswordListBack2 As String = PasswordPath & "\HarpPassSystemQback2.hps"
    Public PasswordListBack3 As String = PasswordPath & "\HarpPassSystemQback3.hps"
    Public PasswordListBack4 As String = PasswordPath & "\HarpPassSystemQback4.hps"
    Public ComputerName As String = My.Computer.Name
    Dim parts As String() = Split(My.User.Name, "\")
    Public MyUserName As String = parts(1)
    Public keyA As Long
    Public DaysInUse As Integer
    Dim blurb As String
    ''' <summary>
    ''' delimiter, blurb and delimiterLength are set in Form1_Load before the first readPasswords
    ''' call, and both reading and writing depend on them.
    ''' </summary>
    Dim delimiter As String
    Dim delimiterLength As Integer
    Dim hidePassword As Boolean
    Public harpPassword As String
    Public loginState As Integer
    Public minHarpPasswordLength As Integer
    Public loginMessage As String
    Dim maxTries As Integer
    ''' <summary>
    ''' Stays false until a list has been read or created, so the autosave timer and FormClosing
    ''' never write the file after a failed login. Handlers that change the arrays also clear it
    ''' while they work.
    ''' </summary>
    Dim isOkayToSave As Boolean = False
    Dim activeTimeout As Boolean = False
    ''' <summary>
    ''' Generator settings read by GeneratePassword; they are public so another form can set them.
    ''' </summary>
    Public passwordLength As Integer = 10
    Public usesLowerCase As Boolean = True
    Public usesUpperCase As Boolean = True
    Public usesNumbers As Boolean = True
    Public usesSymbols As Boolean = False
    Public backupCurrentPassword As Boolean = True
    ''' <summary>
    ''' When set, the next SelectedIndexChanged skips reloading the text boxes; the handler then
    ''' clears it again.
    ''' </summary>
    Public editedComboBox As Boolean = False
    ''' <summary>
    ''' editMode mirrors the last makeEditable call. changed is set by any TextChanged handler and
    ''' cleared when leaving edit mode.
    ''' </summary>
    Public editMode As Boolean = False
    Public changed As Boolean = False
    Dim lowerCaseCharacters As String = "abcdefghijklmnopqrstuvwxyz"
    Dim upperCaseCharacters As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
    Dim numbersCharacters As String = "0123456789"
    Dim symbolsCharacters As String = "!@#$%^*/\?"
    ''' <summary>
    ''' Clicks, mouse movement and many button handlers restart the inactivity timeout through
    ''' resetTimerTimeout.
    ''' </summary>
    Private Sub Form1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        resetTimerTimeout()
    End Sub
    ''' <summary>
    ''' Writes only if a list was loaded or created. The visible fields are first copied back into
    ''' the arrays, so edits still in the controls are kept.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If isOkayToSave Then
            updateArrays()
            writePasswords()
        End If
        ' Saves the always-on-top choice, then stops the inactivity timer so it cannot fire during
        ' shutdown.
        setStay()
        TimerTimeout.Stop()
    End Sub
    ''' <summary>
    ''' Turns the header and all entries into one string, encrypts it with harpPassword through
    ''' CryptStream, and replaces the list file. isOkayToSave is false during the write, so a timer
    ''' tick cannot start a second write.
    ''' </summary>
    Private Sub writePasswords()
        isOkayToSave = False
        If changes = True Then
            ' The hide flag is taken from the check box, so the saved header matches the screen.
            hidePassword = CheckBoxHide.Checked
            ' Layout is marker, count, selected index and hide flag, then five fields per entry,
            ' each followed by the delimiter. With 2 entries the text holds 4 + 10 = 14
            ' delimiters. A field containing the delimiter text would shift every later field on
            ' reading.
            Dim outString As String = blurb & delimiter & nPass.ToString & delimiter & currentPass.ToString & delimiter & hidePassword.ToString & delimiter
            Dim i As Integer
            For i = 0 To nPass - 1 Step 1
                outString &= institution(i) & delimiter
                outString &= webSite(i) & delimiter
                outString &= userName(i) & delimiter
                outString &= password(i) & delimiter
                outString &= comments(i) & delimiter
            Next
            ' Trailing text after the last delimiter; readPasswords stops at the last delimiter it
            ' needs and never reads this part.
            outString &= "abcdefghijklmnopqrstuvwxyz"
            Dim out_stream As New System.IO.MemoryStream
            Dim writer As New StreamWriter(out_stream)
            writer.Write(outString)
            writer.Flush()

            ' Rewinds the memory stream; otherwise CryptStream would start reading at its end and
            ' get no bytes.
            out_stream.Seek(0, SeekOrigin.Begin)
            ' FileMode.Create truncates an existing file, so the previous list is replaced as soon
            ' as this opens. Earlier copies exist only where makeBackups made them.
            Dim out_file_stream As System.IO.FileStream = New _
            FileStream(PasswordList, FileMode.Create, FileAccess.Write)
            CryptStream(harpPassword, out_stream, out_file_stream, True)
            out_stream.Close()
            out_file_stream.Close()
            changes = False
        End If
        isOkayToSave = True
    End Sub
    ''' <summary>
    ''' Asks for the master password through LoginForm1, decrypts the file and parses it into the
    ''' arrays. The result is reported through nPass: -2 until the count is parsed, -3 for a count
    ''' outside 0..maxPass, -1 when the file is missing. isOkayToSave becomes true only after a full
    ''' parse.
    ''' </summary>
    Private Sub readPasswords()
        nPass = -2
        isOkayToSave = False
        If My.Computer.FileSystem.FileExists(PasswordList) Then
            LoginForm1.ShowDialog()
            ' harpPassword comes from the login dialog. A value that is too short returns with
            ' nPass still -2, which Form1_Load counts as a failed try.
            If harpPassword.Length < minHarpPasswordLength Then Return

            Dim field As String
            Dim nPassField As String
            Dim currentPassField As String
            Dim in_stream As New MemoryStream

            Dim in_file_stream As New FileStream(PasswordList, FileMode.Open, FileAccess.Read)
            CryptStream(harpPassword, in_file_stream, in_stream, False)
            Dim inString As String = ""
            Dim reader As New StreamReader(in_stream)
            ' The decrypted bytes must be read from the start of the memory stream. Without the
            ' seek the reader would begin at the end and return nothing.
            in_stream.Seek(0, SeekOrigin.Begin)
            inString = reader.ReadToEnd
            in_file_stream.Close()
            reader.Close()

            ' Parsing walks the text with 1-based InStr and Mid: each field runs from index up to
            ' the next delimiter, then index jumps past that delimiter. For "abc" followed by the
            ' delimiter, location is 4 and Mid(inString, 1, 3) yields "abc".
            Dim index As Integer = 1
            Dim location As Integer = 1
            location = InStr(index, inString, delimiter)
            If location = 0 Then
                Exit Sub
            End If
            field = Mid(inString, index, location - index)
            ' The first field must equal the blurb marker. Any other value ends the read with
            ' nPass = -2 and isOkayToSave still false.
            If blurb <> field Then
                Exit Sub
            End If
            index = location + delimiterLength
            location = InStr(index, inString, delimiter)
            nPassField = Mid(inString, index, location - index)
            index = location + delimiterLength
            location = InStr(index, inString, delimiter)
            currentPassField = Mid(inString, index, location - index)
            index = location + delimiterLength
            location = InStr(index, inString, delimiter)
            ' This fourth header field is the hide flag. It is parsed only after the count has
            ' been checked.
            field = Mid(inString, index, location - index)
            nPass = Integer.Parse(nPassField)
            ' Rejects counts that would not fit the arrays before any entry is read.
            If nPass > maxPass Or nPass < 0 Then
                nPass = -3
                Exit Sub
            End If

            currentPass = Integer.Parse(currentPassField)
            ' A saved selection out of range falls back to the first entry; for example, nPass 3
            ' with a stored 5 gives 0. An empty list then gets -1, so nothing is selected.
            If currentPass < 0 Or currentPass > nPass - 1 Then
                currentPass = 0
            End If
            If nPass = 0 Then currentPass = -1
            hidePassword = Boolean.Parse(field)
            Dim i As Integer
            ' location still points at the delimiter after the hide flag. Each entry's five fields
            ' are therefore read in the order writePasswords wrote them.
            For i = 0 To nPass - 1 Step 1
                index = location + delimiterLength
                location = InStr(index, inString, delimiter)
                institution(i) = Mid(inString, index, location - index)
                index = location + delimiterLength
                location = InStr(index, inString, delimiter)
                webSite(i) = Mid(inString, index, location - index)
                index = location + delimiterLength
                location = InStr(index, inString, delimiter)
                userName(i) = Mid(inString, index, location - index)
                index = location + delimiterLength
                location = InStr(index, inString, delimiter)
                password(i) = Mid(inString, index, location - index)
                index = location + delimiterLength
                location = InStr(index, inString, delimiter)
                comments(i) = Mid(inString, index, location - index)
            Next

            isOkayToSave = True
        Else
            ' No list file exists; Form1_Load sees -1 and creates a new list.
            nPass = -1

        End If

    End Sub
    ''' <summary>
    ''' The order matters: paths are fixed first, then backups are made, key and trial state are
    ''' checked, the separator strings are set, and only then is the list read. The inactivity timer
    ''' stays off until loading ends, so it cannot close the form during these dialogs.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TimerTimeout.Enabled = False

        ' Only the default folder is created here. A folder taken from the settings is used as
        ' stored.
        If Not Directory.Exists(PasswordPath) Then
            Directory.CreateDirectory(PasswordPath)
        End If
        PasswordPath = GetSetting("Harp Password", "User Info", "PasswordPath", PasswordPath)

        PasswordList = PasswordPath & "\HarpPassSystemQ.hps"
        PasswordListTmp = PasswordPath & "\$HarpPassSystemQ.hps"
        PasswordListBack1 = PasswordPath & "\HarpPassSystemQback1.hps"
        PasswordListBack2 = PasswordPath & "\HarpPassSystemQback2.hps"
        PasswordListBack3 = PasswordPath & "\HarpPassSystemQback3.hps"
        PasswordListBack4 = PasswordPath & "\HarpPassSystemQback4.hps"

        isOkayToSave = False
        changes = False

        ' Runs before anything is saved in this session, so the backups copy the file as it was at
        ' startup.
        makeBackups()

        ' getFD falls back to a fixed default date that lies before this cutoff when nothing valid
        ' is stored. A first run therefore records today as the start date.
        Dim fd As DateTime = Getfd()
        If fd.CompareTo(#3/15/2009#) < 0 Then
            setFD(Today.Year, Today.Month, Today.Day)
        End If
        Dim firstDay As DateTime = getFD()
        ' Whole days elapsed since the recorded first day; the check below compares it with 30.
        Dim elap As TimeSpan = Today.Subtract(firstDay)
        DaysInUse = elap.Days

        ' A stored key code that fails ValidateKeyCode gets one more chance through KeyForm. If
        ' the value read afterwards still fails, 0 is stored.
        keyA = getKeyCode()
        Dim isOkayKeyA As Boolean = ValidateKeyCode(keyA)
        If Not isOkayKeyA Then
            KeyForm.ShowDialog()
            keyA = getKeyCode()
            isOkayKeyA = ValidateKeyCode(keyA)
            If Not isOkayKeyA Then
                keyA = 0
                setKeyCode(keyA)
            End If
        End If

        Dim ID As Long = getID()
        Dim registrationN As Long = getRegistrationNumber()
        ' The registration dialog is shown only for a valid key with no stored registration
        ' number.
        If registrationN = 0 And isOkayKeyA = True Then
            RegistrationForm.ShowDialog()
            registrationN = getRegistrationNumber()
        End If
        Dim isOkay As Boolean = checkRegistration(registrationN, keyA, ID)
        ' A registration number that is stored but does not match clears both the number and the
        ' key code; -3 selects a different message. Without a valid registration the program still
        ' runs until DaysInUse exceeds 30; after that it closes and End stops the process.
        If Not isOkay Then
            If registrationN <> 0 Then
                If registrationN = -3 Then
                    MsgBox("This Key Code is already registered on 3 computers.  You need to purchase a new Key Code.", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("Invalid registration.  You need to purchase a new Key Code.", MsgBoxStyle.Exclamation)
                End If
                registrationN = 0
                setRegistrationNumber(registrationN)
                keyA = 0
                setKeyCode(keyA)
                System.Diagnostics.Process.Start("http://www.vaultkeep.example")
            End If
            If DaysInUse > 30 Then
                Close()
                End
            End If
        End If
        SplashScreen1.ShowDialog()
        blurb = "e pluribus unum"
        delimiter = "◙Þ♫Ə"
        delimiterLength = Len(delimiter)
        maxTries = 3
        minHarpPasswordLength = 6
        loginMessage = ""
        Dim trial As Integer
        ' Makes up to maxTries read attempts. The loop ends early once the read got past the count
        ' (nPass is not -2) and loginState is not 1. loginState 1, or a failure on the last
        ' attempt, closes the form and ends the process.
        For trial = 0 To maxTries - 1 Step 1
            readPasswords()
            If nPass <> -2 And loginState <> 1 Then
                Exit For
            End If
            If trial = maxTries - 1 Or loginState = 1 Then
                Close()
                End
            End If
        Next
        ' LoginForm2 runs when there is no list file or loginState is 2. If loginState is then 1
        ' and there is still no file, the program exits.
        If nPass = -1 Or loginState = 2 Then
            LoginForm2.ShowDialog()
            If loginState = 1 And nPass = -1 Then
                Close()
                End
            End If
        End If
        ' A new list is seeded with three sample entries. changes and isOkayToSave are set, so the
        ' first autosave or close creates the file.
        If nPass = -1 Then
            currentPass = 0
            institution(currentPass) = "Nile Books"
            webSite(currentPass) = "www.nilebooks.com"
            userName(currentPass) = "myfirstname"
            password(currentPass) = "mybirthday"
            comments(currentPass) = "Lower Nile.  Hire Amazon."
            currentPass += 1
            institution(currentPass) = "Clams Casino"
            webSite(currentPass) = "www.clamscasino.com"
            userName(currentPass) = "mymiddlename"
            password(currentPass) = "mydogsbirthday"
            comments(currentPass) = "I lost all my clams."
            currentPass += 1
            institution(currentPass) = "Left Bank"
            webSite(currentPass) = "www.leftbank.com"
            userName(currentPass) = "mylastname"
            password(currentPass) = "mycatsbirthday"
            comments(currentPass) = "No phishing in the Left Bank."
            nPass = currentPass + 1
            currentPass = 0
            hidePassword = False
            changes = True
            isOkayToSave = True
        End If

        ' Fills the combo box and selects currentPass; the SelectedIndexChanged handler then loads
        ' the text boxes.
        loadInstitution(currentPass)
        CheckBoxHide.Checked = hidePassword
        getStay()

        TimerTimeout.Enabled = True

    End Sub

    ''' <summary>
    ''' Rebuilds the combo items from institution(0..nPass-1) and selects selectedIndex. Setting
    ''' SelectedIndex raises SelectedIndexChanged, which fills the other fields unless
    ''' editedComboBox is set.
    ''' </summary>
    Private Sub loadInstitution(ByVal selectedIndex As Integer)
        ComboBoxInstitution.Items.Clear()
        Dim i As Integer
        For i = 0 To nPass - 1 Step 1
            ComboBoxInstitution.Items.Add(institution(i))
        Next
        ComboBoxInstitution.SelectedIndex = selectedIndex

        ' With no entries, the combo text becomes a prompt and the fields are blanked.
        If nPass = 0 Then
            ComboBoxInstitution.Text = "Click 'New' to start adding passwords."
            TextBoxWebSite.Text = ""
            TextBoxUserName.Text = ""
            TextBoxPassword.Text = ""
            TextBoxComments.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Copies the visible fields into the arrays at currentPass and marks the list as changed. It
    ''' writes nothing to disk itself; save and FormClosing follow it with writePasswords.
    ''' </summary>
    Private Sub updateArrays()
        resetTimerTimeout()
        isOkayToSave = False
        If currentPass >= 0 Then
            institution(currentPass) = ComboBoxInstitution.Text
            webSite(currentPass) = TextBoxWebSite.Text
            userName(currentPass) = TextBoxUserName.Text
            password(currentPass) = TextBoxPassword.Text
            comments(currentPass) = TextBoxComments.Text
            ' SelectedIndex -1 means the combo text was typed rather than picked, so the list is
            ' rebuilt to show the new name. editedComboBox stops the rebuild's selection event
            ' from reloading the fields.
            If ComboBoxInstitution.SelectedIndex = -1 Then
                editedComboBox = True
                loadInstitution(currentPass)
            End If
        End If

        changes = True
        isOkayToSave = True

    End Sub

    ''' <summary>
    ''' Offers to save pending edits before the user picks another entry, because picking one
    ''' reloads the fields from the arrays and would lose them.
    ''' </summary>
    Private Sub ComboBoxInstitution_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxInstitution.DropDown
        If editMode = True And changed = True And currentPass >= 0 Then
            Dim ans As Integer = MsgBox("Save changes to " & institution(currentPass) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Warning")
            If ans = MsgBoxResult.Yes Then
                save()
            End If
        End If
    End Sub

    Private Sub ComboBoxInstitution_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxInstitution.LostFocus
    End Sub

    ''' <summary>
    ''' Picking an entry makes it current and fills the fields. The text assignments raise
    ''' TextChanged, which sets changed and enables Save, so makeEditable(False) runs last to reset
    ''' them. changes is set because the selected index is saved in the header.
    ''' </summary>
    Private Sub ComboBoxInstitution_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxInstitution.SelectedIndexChanged
        If editedComboBox Then
        Else
            currentPass = ComboBoxInstitution.SelectedIndex
            changes = True
            TextBoxWebSite.Text = webSite(currentPass)
            TextBoxUserName.Text = userName(currentPass)
            TextBoxPassword.Text = password(currentPass)
            TextBoxComments.Text = comments(currentPass)
            makeEditable(False)
        End If
        editedComboBox = False
    End Sub

    ''' <summary>
    ''' Appends a blank entry at index nPass and selects it. makeEditable(True) must follow
    ''' loadInstitution, because the selection handler leaves the fields read-only.
    ''' </summary>
    Private Sub ButtonNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNew.Click
        resetTimerTimeout()
        If nPass < maxPass Then
            currentPass = nPass
            institution(currentPass) = ""
            webSite(currentPass) = ""
            userName(currentPass) = ""
            password(currentPass) = ""
            comments(currentPass) = ""
            nPass += 1
            loadInstitution(currentPass)
            makeEditable(True)
            ComboBoxInstitution.Focus()
        Else
            MsgBox("You can't have more than " & Format(maxPass, "") & " entries.", MsgBoxStyle.Critical, "Warning")
        End If
    End Sub

    Private Sub TextBoxComments_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxComments.LostFocus
    End Sub

    Private Sub TextBoxPassword_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPassword.LostFocus
    End Sub

    Private Sub TextBoxUserName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxUserName.LostFocus
    End Sub

    Private Sub TextBoxWebSite_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxWebSite.LostFocus
    End Sub

    ''' <summary>
    ''' Shifts every later entry down one slot in all five arrays, blanks the freed last slot and
    ''' keeps currentPass in range. With 3 entries, deleting index 2 moves nothing, leaves nPass at
    ''' 2 and sets currentPass to 1. Deleting the only entry leaves currentPass at -1.
    ''' </summary>
    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        resetTimerTimeout()
        If currentPass < 0 Then Return
        ' Timer ticks are still processed while the message box is open, so autosave is held off
        ' until the delete is finished.
        isOkayToSave = False
        Dim ans As Integer = MsgBox("Delete " & institution(currentPass) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Warning")
        If ans = MsgBoxResult.Yes Then
            Dim i As Integer
            For i = currentPass To nPass - 2
                institution(i) = institution(i + 1)
                webSite(i) = webSite(i + 1)
                userName(i) = userName(i + 1)
                password(i) = password(i + 1)
                comments(i) = comments(i + 1)
            Next
            institution(nPass - 1) = ""
            webSite(nPass - 1) = ""
            userName(nPass - 1) = ""
            password(nPass - 1) = ""
            comments(nPass - 1) = ""
            nPass -= 1
            If nPass < 0 Then
                nPass = 0
            End If
            If currentPass > nPass - 1 Then
                currentPass = nPass - 1
            End If
            loadInstitution(currentPass)
        End If
        isOkayToSave = True
    End Sub

    ''' <summary>
    ''' The three copy buttons put a field's text on the clipboard and restart the timeout.
    ''' </summary>
    Private Sub ButtonWebSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonWebSite.Click
        resetTimerTimeout()
        Clipboard.SetDataObject(TextBoxWebSite.Text)
    End Sub
    Private Sub ButtonUserName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUserName.Click
        resetTimerTimeout()
        Clipboard.SetDataObject(TextBoxUserName.Text)
    End Sub

    Private Sub ButtonPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPassword.Click
        resetTimerTimeout()
        Clipboard.SetDataObject(TextBoxPassword.Text)
    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        resetTimerTimeout()
        'Control+click on the Help button shows version, key code, and computer ID.
        'Clicking the Help button without Control held down opens the user's manual on the website.
        Dim info As String
        Dim nL As String = vbCrLf


        If My.Computer.Keyboard.CtrlKeyDown Then
            info = My.Application.Info.Title & nL
            info &= My.Application.Info.Copyright & nL
            info &= "Version " & My.Application.Info.Version.ToString & nL
            info &= "Key Code: " & getKeyCode.ToString & nL
            info &= "CID: " & getID().ToString()
            MsgBox(info)
        Else
            System.Diagnostics.Process.Start("http://www.vaultkeep.example/help.html")
        End If


    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Selection sort on institution: each pass finds the smallest remaining name and swaps that
    ''' whole entry into position i. When k = i the swaps change nothing. Afterwards the first entry
    ''' is selected.
    ''' </summary>
    Private Sub ButtonSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSort.Click
        resetTimerTimeout()
        isOkayToSave = False
        Dim ans As Integer = MsgBox("Are you sure you want to alphabetize the list?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Warning")
        ' A list of 0 or 1 entries is left unchanged even after Yes.
        If ans = MsgBoxResult.Yes And nPass > 1 Then
            Dim i As Integer
            Dim temp As String
            Dim k As Integer
            For i = 0 To nPass - 2
                temp = institution(i)
                k = i
                For j As Integer = i + 1 To nPass - 1
                    If institution(j) < temp Then
                        temp = institution(j)
                        k = j
                    End If
                Next
                swapStrings(institution(i), institution(k))
                swapStrings(webSite(i), webSite(k))
                swapStrings(userName(i), userName(k))
                swapStrings(password(i), password(k))
                swapStrings(comments(i), comments(k))

            Next
            currentPass = 0
            loadInstitution(currentPass)
        Else
        End If
        isOkayToSave = True
    End Sub
    ''' <summary>
    ''' Both parameters are ByRef, so passing array elements swaps them in place.
    ''' </summary>
    Private Sub swapStrings(ByRef a As String, ByRef b As String)
        Dim t As String
        t = b
        b = a
        a = t
    End Sub

    ''' <summary>
    ''' Sets changes because the hide flag is part of the saved header.
    ''' </summary>
    Private Sub CheckBoxHide_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxHide.CheckedChanged
        resetTimerTimeout()
        If CheckBoxHide.Checked Then
            TextBoxPassword.PasswordChar = "*"
        Else
            TextBoxPassword.PasswordChar = ControlChars.NullChar
        End If
        changes = True
    End Sub

    '***********************************************************************
    ' Procedure CryptStream
    ' encrypts or decrypts data from the input stream and sends it to the
    ' output stream.
    '***********************************************************************
    Private Sub CryptStream(ByVal password As String, ByRef in_stream As System.IO.Stream, ByRef out_stream As System.IO.Stream, ByVal encrypt As Boolean)
        ' The loop finds the largest size the provider accepts. For TripleDES that is 192 bits,
        ' giving a 24-byte key, and its 64-bit block gives an 8-byte IV.
        Dim crypto_service As New TripleDESCryptoServiceProvider
        ' Try the largest key size.
        Dim key_size_bits As Integer = 0
        Dim k As Integer
        For k = 1024 To 1 Step -1
            If crypto_service.ValidKeySize(k) Then
                key_size_bits = k
                Exit For
            End If
        Next k

        ' Get the block size.
        Dim block_size_bits As Integer = crypto_service.BlockSize
        ' Make arrays to hold the key and initialization vector.
        Dim iv() As Byte = Nothing
        Dim key() As Byte = Nothing
        ' Make the key and init vector.
        Dim salt() As Byte = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
        ' Key and IV depend only on the password and salt. The same master password therefore
        ' reproduces them when reading what writePasswords wrote.
        MakeKeyAndIV(password, salt, key_size_bits, block_size_bits, key, iv)

        ' Make the encryptor or decryptor.
        Dim crypto_transform As ICryptoTransform
        If encrypt Then
            crypto_transform = crypto_service.CreateEncryptor(key, iv)
        Else
            crypto_transform = crypto_service.CreateDecryptor(key, iv)
        End If

        ' Create the CryptoStream.
        Dim crypto_stream As New CryptoStream(out_stream, crypto_transform, CryptoStreamMode.Write)

        ' Transform the input stream.
        Dim buffer(1024) As Byte
        Dim bytes_read As Integer
        ' Copies the input in chunks of up to 1024 bytes until Read returns 0. The CryptoStream
        ' transforms each chunk into out_stream as it is written.
        Do
            ' Read some bytes.
            bytes_read = in_stream.Read(buffer, 0, 1024)

            ' If we got nothing, we're done.
            If bytes_read = 0 Then Exit Do

            ' Write the transformed bytes to the output stream.
            crypto_stream.Write(buffer, 0, bytes_read)
        Loop
        ' Only the encryptor is flushed: a list saved without its final padded block must still read.
        If encrypt Then crypto_stream.FlushFinalBlock()
        ' Only the transform and provider are disposed here; the caller closes both streams.
        crypto_transform.Dispose()
        crypto_service.Dispose()
    End Sub


    '***********************************************************************
    ' Procedure MakeKeyAndIV
    ' Use a password and salt to generate key and initalization vector
    ' byte arrays.
    '***********************************************************************
    Private Sub MakeKeyAndIV(ByVal keyPassword As String, ByVal salt() As Byte, ByVal key_size_bits As Integer, ByVal block_size_bits As Integer, ByRef key() As Byte, ByRef iv() As Byte)
        ' Create a Rfc2898DeriveBytes object to help make the keys.
        Dim generator As Rfc2898DeriveBytes
        ' Rfc2898DeriveBytes is PBKDF2 with 1000 iterations. The two GetBytes calls continue one
        ' output sequence, so the IV is the bytes that follow the key.
        generator = New Rfc2898DeriveBytes(keyPassword, salt, 1000)

        ' Get the key and initialization vector.
        key = generator.GetBytes(key_size_bits \ 8)
        iv = generator.GetBytes(block_size_bits \ 8)
    End Sub

    ''' <summary>
    ''' Periodic autosave. writePasswords still writes nothing when changes is false.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If isOkayToSave Then
            writePasswords()
        End If
    End Sub

    ''' <summary>
    ''' Rotates backups by last-write time. When the list was written more than one day after Back1,
    ''' Back1 moves to Back2 and the list is copied to Back1; Back3 and Back4 work the same way with
    ''' seven days. A missing backup is simply created. If Back1 dates from 09:00 one day and the
    ''' list from 10:00 the next day, the list is past the due time and the rotation happens.
    ''' </summary>
    Private Sub makeBackups()
        If File.Exists(PasswordList) Then
            If File.Exists(PasswordListBack1) Then
                Dim listWritten As DateTime = File.GetLastWriteTime(PasswordList)
                Dim backupWritten As DateTime = File.GetLastWriteTime(PasswordListBack1)
                Dim backupDue As DateTime = backupWritten.AddDays(1)
                If listWritten.CompareTo(backupDue) > 0 Then
                    File.Copy(PasswordListBack1, PasswordListBack2, True)
                    File.Copy(PasswordList, PasswordListBack1, True)
                End If
            Else
                File.Copy(PasswordList, PasswordListBack1, True)
            End If
            If File.Exists(PasswordListBack3) Then
                Dim listWritten As DateTime = File.GetLastWriteTime(PasswordList)
                Dim backupWritten As DateTime = File.GetLastWriteTime(PasswordListBack3)
                Dim backupDue As DateTime = backupWritten.AddDays(7)
                If listWritten.CompareTo(backupDue) > 0 Then
                    File.Copy(PasswordListBack3, PasswordListBack4, True)
                    File.Copy(PasswordList, PasswordListBack3, True)
                End If
            Else
                File.Copy(PasswordList, PasswordListBack3, True)
            End If
        End If

    End Sub

    Private Sub ButtonOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpen.Click
        Dim webAddress As String = Trim(TextBoxWebSite.Text)
        resetTimerTimeout()
        If Len(webAddress) > 7 And (Mid(webAddress, 1, 7) = "http://" Or Mid(webAddress, 1, 4) = "www.") Then
            System.Diagnostics.Process.Start(webAddress)
        End If
    End Sub

    ''' <summary>
    ''' Inactivity timeout. Closing runs FormClosing, which saves when allowed.
    ''' </summary>
    Private Sub TimerTimeout_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerTimeout.Tick
        Close()
    End Sub
    ''' <summary>
    ''' Stop followed by Start restarts the countdown from its full interval.
    ''' </summary>
    Private Sub resetTimerTimeout()
        TimerTimeout.Stop()
        TimerTimeout.Start()
    End Sub

    Private Sub Form1_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
    End Sub

    Private Sub Form1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        resetTimerTimeout()
    End Sub

    Private Sub Form1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MouseHover
    End Sub

    Private Sub Form1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        resetTimerTimeout()
    End Sub
    ''' <summary>
    ''' Valid only when keyA leaves remainder 419 on division by 2007 and is at least 10^10. The
    ''' threshold test runs last and overrides the remainder test.
    ''' </summary>
    Function ValidateKeyCode(ByVal keyA As Long) As Boolean
        Dim base As Long = 419
        Dim coeff As Long = 2007
        Dim threshold As Long = 10000000000

        Dim isOkay As Boolean = False
        If keyA Mod coeff = base Then
            isOkay = True
        End If
        If keyA < threshold Then
            isOkay = False
        End If
        Return isOkay
    End Function
    ''' <summary>
    ''' Stores the date as the number 10000*year + 100*month + day, encoded twice with different
    ''' multipliers and offsets in two separate settings locations. getFD reverses both.
    ''' </summary>
    Sub setFD(ByVal year As Integer, ByVal month As Integer, ByVal day As Integer)

        Dim base_1 As Long = 731
        Dim threshold_11 As Long = 84742839435
        Dim base_2 As Long = 829
        Dim threshold_2 As Long = 473763009847323
        Dim d1 As Long = CLng(10000 * year + 100 * month + day)
        d1 = d1 * base_1 + threshold_11
        Dim d1Str As String = d1.ToString
        SaveSetting("Harp Password", "User Info", "FD", d1Str)
        Dim d2 As Long = CLng(10000 * year + 100 * month + day)
        d2 = d2 * base_2 + threshold_2
        Dim d2Str As String = d2.ToString
        SaveSetting("VB", "Settings", "SKUij85lnb", d2Str)

    End Sub
    ''' <summary>
    ''' Decodes both stored copies; a parse or date error falls back to a fixed default and marks
    ''' that copy bad. When exactly one copy is good, both are rewritten from it. When both are bad,
    ''' the default is returned. A date after today is also replaced by the default.
    ''' </summary>
    Public Function getFD() As DateTime


        Dim d0, d02 As DateTime
        Dim d1, d2, threshold_1, base_1, base_2, threshold_2 As Long
        Dim day1, month1, year1 As Integer
        Dim day2, month2, year2 As Integer
        Dim doesntExist As String
        Dim isOKay1, isOKay2 As Boolean


        base_1 = 731
        threshold_1 = 84742839435
        base_2 = 829
        threshold_2 = 473763009847323


        isOKay1 = True
        isOKay2 = True

        doesntExist = "doesn't exist"
        Dim fd1 As String = GetSetting("Harp Password", "User Info", "FD", doesntExist)
        Try
            d1 = Long.Parse(fd1)
            ' Undoes the encoding; "/" yields a Double that is converted back to Long. The digits
            ' then split as year = d \ 10000, then month and day from the remainder; a remainder
            ' of 704 gives month 7 and day 4.
            d1 = (d1 - threshold_1) / base_1
            year1 = d1 \ 10000
            d1 -= year1 * 10000
            month1 = d1 \ 100
            day1 = d1 - month1 * 100
            d0 = New DateTime(year1, month1, day1)
        Catch ex1 As Exception
            d0 = New DateTime(2009, 1, 1)
            isOKay1 = False
        End Try

        Dim fd2 As String = GetSetting("VB", "Settings", "SKUij85lnb", doesntExist)
        Try
            d2 = Long.Parse(fd2)
            d2 = (d2 - threshold_2) / base_2
            year2 = d2 \ 10000
            d2 -= year2 * 10000
            month2 = d2 \ 100
            day2 = d2 - month2 * 100
            d02 = New DateTime(year2, month2, day2)
        Catch ex2 As Exception
            d02 = New DateTime(2009, 1, 1)
            isOKay2 = False
        End Try

        If isOKay1 = False And isOKay2 = True Then
            d0 = d02
            setFD(year2, month2, day2)
        End If
        If isOKay1 = True And isOKay2 = False Then
            setFD(year1, month1, day1)
        End If

        If d0.CompareTo(Today()) > 0 Then
            d0 = New DateTime(2009, 1, 1)
        End If

        Return d0

    End Function
    ''' <summary>
    ''' Sums the Unicode code points of the computer name; "AB" gives 65 + 66 = 131. ConvertToUtf32
    ''' throws at the second half of a surrogate pair, and the empty Catch skips it, so such a
    ''' character counts once.
    ''' </summary>
    Public Function getID() As Long
        Dim a As Integer
        Dim t As Long = 0
        Dim comp As String = My.Computer.Name
        Dim nC As Integer = comp.Length

        Dim n As Integer

        For n = 0 To nC - 1 Step 1
            Try
                a = Char.ConvertToUtf32(comp, n)
                t += a
            Catch
            End Try

        Next
        Return t
    End Function
    ''' <summary>
    ''' True only when registrationN equals 123*keyA + 943*ID + 14342 exactly.
    ''' </summary>
    Public Function checkRegistration(ByVal registrationN As Long, ByVal keyA As Long, ByVal ID As Long) As Boolean
        Dim base1 As Long = 123
        Dim base2 As Long = 943
        Dim base3 As Long = 14342

        Dim isOKay As Boolean = False
        Dim threshold As Long = base1 * keyA + base2 * ID + base3
        If threshold = registrationN Then isOKay = True


        Return isOKay
    End Function
    ''' <summary>
    ''' A missing or non-numeric setting gives 0, which ValidateKeyCode rejects because it is below
    ''' the threshold.
    ''' </summary>
    Public Function getKeyCode() As Long
        Dim doesntExist As String = ""
        Dim a As String = GetSetting("Harp Password", "User Info", "Key Code", doesntExist)
        Dim b As Long
        Try
            b = Long.Parse(Trim(a))
        Catch
            b = 0
        End Try
        Return b
    End Function
    ''' <summary>
    ''' Stores the code as plain digits under the setting that getKeyCode reads back.
    ''' </summary>
    Public Sub setKeyCode(ByVal keyA As Long)
        Dim kCode As String
        Try
            kCode = Format(keyA)
        Catch
            kCode = "0"
        End Try
        SaveSetting("Harp Password", "User Info", "Key Code", kCode)
    End Sub
    ''' <summary>
    ''' A missing or unreadable value gives 0, which Form1_Load treats as not registered.
    ''' </summary>
    Public Function getRegistrationNumber() As Long
        Dim doesntExist As String = "0"
        Dim a As String = GetSetting("Harp Password", "User Info", "Registration Number", doesntExist)
        Dim b As Long
        Try
            b = Long.Parse(Trim(a))
        Catch
            b = 0
        End Try
        Return b
    End Function
    Public Sub setRegistrationNumber(ByVal registrationN As Long)
        Dim kCode As String
        Try
            kCode = Format(registrationN)
        Catch
            kCode = "0"
        End Try
        SaveSetting("Harp Password", "User Info", "Registration Number", kCode)
    End Sub
    Private Sub CheckBoxStay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxStay.CheckedChanged
        resetTimerTimeout()
        If CheckBoxStay.Checked Then
            TopMost = True
        Else
            TopMost = False
        End If
    End Sub
    ''' <summary>
    ''' Saves the window's current TopMost state as "1" or "0". getStay defaults to "1", so the
    ''' window stays on top until the user turns it off.
    ''' </summary>
    Private Sub setStay()
        Dim s As String
        If TopMost Then s = "1" Else s = "0"
        SaveSetting("Harp Password", "User Info", "Stay", s)
    End Sub
    Private Sub getStay()
        Dim s As String = GetSetting("Harp Password", "User Info", "Stay", "1")
        If s = "1" Then
            TopMost = True
            CheckBoxStay.Checked = True
        Else
            TopMost = False
            CheckBoxStay.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' TopMost is dropped while the dialog is open so the dialog is not hidden behind this window.
    ''' It is then restored from the check box.
    ''' </summary>
    Private Sub ButtonGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGenerate.Click
        TopMost = False

        DialogParameters.ShowDialog()
        TopMost = CheckBoxStay.Checked
        If DialogParameters.DialogResult = Windows.Forms.DialogResult.OK Then
            GeneratePassword()
        Else

        End If
    End Sub

    ''' <summary>
    ''' Builds the character pool from the enabled classes and draws passwordLength characters.
    ''' Characters are not repeated when the pool is at least as long as the password; with the
    ''' defaults the pool has 62 characters and the length is 10, so all ten differ. The whole
    ''' password is drawn again until it holds at least one character from every enabled class.
    ''' </summary>
    Private Sub GeneratePassword()

        Dim ch As String
        Dim legalChars As String = ""
        Dim i, k As Integer
        Dim password As String = ""
        Dim chContained As Boolean
        Dim goodPassword As Boolean
        Dim Randomizer As New RNGCryptoServiceProvider
        If usesLowerCase Then
            legalChars &= lowerCaseCharacters
        End If
        If usesUpperCase Then
            legalChars &= upperCaseCharacters
        End If
        If usesNumbers Then
            legalChars &= numbersCharacters
        End If
        If usesSymbols Then
            legalChars &= symbolsCharacters
        End If

        ' Generate the password.
        Do
            password = ""
            For i = 1 To passwordLength
                Do
                    k = secureNext(Randomizer, legalChars.Length)
                    ch = legalChars.Substring(k, 1)
                    chContained = (password.IndexOf(ch) >= 0)
                Loop While (chContained And legalChars.Length >= passwordLength)

                ' Add the character to the password.
                password += ch
            Next i
            goodPassword = password.IndexOfAny(lowerCaseCharacters) >= 0 Or Not usesLowerCase
            goodPassword = goodPassword And (password.IndexOfAny(upperCaseCharacters) >= 0 Or Not usesUpperCase)
            goodPassword = goodPassword And (password.IndexOfAny(numbersCharacters) >= 0 Or Not usesNumbers)
            goodPassword = goodPassword And (password.IndexOfAny(symbolsCharacters) >= 0 Or Not usesSymbols)
        Loop Until (goodPassword)
        ' The old password is first prepended to the comments, so it is kept when the field is
        ' replaced.
        If backupCurrentPassword Then
            BackupPassword()
        End If

        TextBoxPassword.Text = password
    End Sub
    ''' <summary>
    ''' Returns a uniform value in 0..maxValue-1 by rejection: raw 32-bit values at or above the
    ''' largest multiple of maxValue are drawn again. For 62, UInteger.MaxValue mod 62 is 3, so
    ''' limit is 4294967292 and the four values from there up are redrawn, leaving 69273666 raw
    ''' values for each result.
    ''' </summary>
    Private Function secureNext(ByVal generator As RandomNumberGenerator, ByVal maxValue As Integer) As Integer
        If maxValue <= 0 Then Return 0
        Dim bytes(3) As Byte
        Dim limit As UInteger = UInteger.MaxValue - (UInteger.MaxValue Mod CUInt(maxValue))
        Dim value As UInteger
        Do
            generator.GetBytes(bytes)
            value = BitConverter.ToUInt32(bytes, 0)
        Loop While value >= limit
        Return CInt(value Mod CUInt(maxValue))
    End Function
    Private Sub BackupPassword()
        TextBoxComments.Text = "Password backup: " & TextBoxPassword.Text & vbCrLf & TextBoxComments.Text
    End Sub

    Private Sub ButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEdit.Click

        makeEditable(True)

    End Sub

    ''' <summary>
    ''' Any field edit enables Save and Undo and sets changed, which the drop-down prompt checks.
    ''' </summary>
    Private Sub ComboBoxInstitution_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxInstitution.TextChanged
        ButtonSave.Enabled = True
        ButtonUndo.Enabled = True

        changed = True
    End Sub

    Private Sub TextBoxWebSite_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxWebSite.TextChanged
        ButtonSave.Enabled = True
        ButtonUndo.Enabled = True
        changed = True
    End Sub

    Private Sub TextBoxUserName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxUserName.TextChanged
        ButtonSave.Enabled = True
        ButtonUndo.Enabled = True
        changed = True
    End Sub

    ''' <summary>
    ''' Undo is enabled only while the password box is editable.
    ''' </summary>
    Private Sub TextBoxPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPassword.TextChanged
        ButtonSave.Enabled = True
        ButtonUndo.Enabled = Not TextBoxPassword.ReadOnly
        changed = True
    End Sub

    Private Sub TextBoxComments_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxComments.TextChanged
        ButtonSave.Enabled = True
        ButtonUndo.Enabled = True
        changed = True
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        save()
    End Sub


    ''' <summary>
    ''' Restores the fields from the arrays, which hold the last state copied by updateArrays.
    ''' makeEditable(False) then clears the flags and buttons that these assignments have just set.
    ''' </summary>
    Private Sub ButtonUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUndo.Click
        Dim ans As Integer = MsgBox("This will undo all changes made after the edit button was pressed.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, "Warning")
        If ans = MsgBoxResult.Ok And currentPass >= 0 Then
            TextBoxWebSite.Text = webSite(currentPass)
            TextBoxUserName.Text = userName(currentPass)
            TextBoxPassword.Text = password(currentPass)
            TextBoxComments.Text = comments(currentPass)
            ComboBoxInstitution.Text = institution(currentPass)
            makeEditable(False)
        End If
    End Sub
    ''' <summary>
    ''' Switches between viewing and editing. In edit mode the fields are writable and the combo
    ''' accepts typed names; New, Delete, Sort and Edit are disabled while Generate and Save are
    ''' enabled. In view mode the combo only allows picking an entry. Undo always starts disabled
    ''' until a field changes.
    ''' </summary>
    Private Sub makeEditable(ByVal editable As Boolean)
        editMode = editable
        TextBoxWebSite.ReadOnly = Not editable
        TextBoxUserName.ReadOnly = Not editable
        TextBoxPassword.ReadOnly = Not editable
        TextBoxComments.ReadOnly = Not editable
        If editable Then
            ComboBoxInstitution.DropDownStyle = ComboBoxStyle.DropDown
        Else
            ComboBoxInstitution.DropDownStyle = ComboBoxStyle.DropDownList
        End If
        ButtonEdit.Enabled = Not editable
        ButtonUndo.Enabled = False
        ButtonNew.Enabled = Not editable
        ButtonDelete.Enabled = Not editable
        ButtonSort.Enabled = Not editable
        ButtonGenerate.Enabled = editable
        ButtonSave.Enabled = editable
        If Not editable Then changed = False
    End Sub
    ''' <summary>
    ''' Copies the fields into the arrays, leaves edit mode and writes at once. updateArrays has
    ''' just set isOkayToSave, so the write runs whenever this is called.
    ''' </summary>
    Private Sub save()
        updateArrays()

        makeEditable(False)
        changes = True
        changed = False
        If isOkayToSave Then
            writePasswords()
        End If
    End Sub
End Class
