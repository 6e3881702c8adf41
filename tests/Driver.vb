Imports System.Collections.Concurrent
Imports System.Security.Principal
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives Harp as its application framework joins it: the default instance of Form1, its modal
' dialogs answered in turn, all on one thread of its own with a message loop, as the program has.
Module Driver
    ' One answer to a modal dialog: the form's Name (or type name, for a MsgBox), the text for its
    ' first text box and the state of its check boxes, or a setup of its own, and the button to click.
    Class Answer
        Public Form As String
        Public Text As String
        Public Tick As Boolean
        Public Setup As Action(Of Form)
        Public Button As String
    End Class

    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly pending As New Queue(Of Answer)
    Private ReadOnly answered As New HashSet(Of Form)
    Private WithEvents ticker As System.Windows.Forms.Timer

    Sub New()
        AppDomain.CurrentDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal)
        Dim ui As New Thread(Sub()
                                 ticker = New System.Windows.Forms.Timer With {.Interval = 200, .Enabled = True}
                                 For Each a In work.GetConsumingEnumerable()
                                     a()
                                 Next
                             End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
    End Sub

    ' Runs a test's body on the program's thread, with a folder of its own for the list file.
    Sub OnUi(body As Action(Of String))
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "harp-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        SaveSetting("Harp Password", "User Info", "PasswordPath", folder)
        work.Add(Sub()
                     Try
                         pending.Clear()
                         body(folder)
                     Catch ex As Exception
                         failure = ex
                     Finally
                         ' A test that failed half-way leaves no window behind for the next one.
                         For Each leftOpen As Form In Application.OpenForms.Cast(Of Form)().ToList()
                             leftOpen.Dispose()
                         Next
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Function Ans(form As String, button As String, Optional text As String = Nothing, Optional tick As Boolean = False, Optional setup As Action(Of Form) = Nothing) As Answer
        Return New Answer With {.Form = form, .Button = button, .Text = text, .Tick = tick, .Setup = setup}
    End Function

    ' The three sample entries of a first start.
    Public ReadOnly Samples As String() = {"Nile Books", "Clams Casino", "Left Bank"}

    ' KeyForm is shown at every start while no valid key code is stored: Cancel, and the trial goes
    ' on to the login's dialogs, answered in turn.
    Function StartInTrial(ParamArray logins As Answer()) As Harp.Form1
        Return Start({Ans("KeyForm", "Cancel")}.Concat(logins).ToArray())
    End Function

    Function NewList(password As String) As Harp.Form1
        Return StartInTrial(Ans("LoginForm2", "OK", password))
    End Function

    Function Open(password As String) As Harp.Form1
        Return StartInTrial(Ans("LoginForm1", "OK", password))
    End Function

    ' Lets the program run until the condition holds.
    Sub RunUntil(condition As Func(Of Boolean))
        Dim limit As Date = Now.AddSeconds(20)
        Do Until condition() OrElse Now > limit
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Assert.True(condition())
    End Sub

    ' Starts the program with the given answers to its dialogs and returns the main window.
    Function Start(ParamArray answers As Answer()) As Harp.Form1
        Dim f As Harp.Form1 = Harp.My.MyProject.Forms.Form1
        Act(Sub() f.Show(), answers)
        Return f
    End Function

    ' Does what a user does, answering the dialogs it brings, and checks that each was shown.
    Sub Act(action As Action, ParamArray answers As Answer())
        For Each a In answers
            pending.Enqueue(a)
        Next
        action()
        Application.DoEvents()
        Assert.Empty(pending)
    End Sub

    Function Entries(f As Harp.Form1) As String()
        Return f.ComboBoxInstitution.Items.Cast(Of String)().ToArray()
    End Function

    Private Sub ticker_Tick(sender As Object, e As EventArgs) Handles ticker.Tick
        If pending.Count = 0 Then Return
        Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal AndAlso x.Visible AndAlso Not answered.Contains(x))
        If top Is Nothing Then Return
        Dim a As Answer = pending.Peek()
        If a.Form <> top.Name AndAlso a.Form <> top.GetType().Name Then Return
        pending.Dequeue()
        Dim controls As List(Of Control) = AllControls(top)
        If a.Setup IsNot Nothing Then
            a.Setup(top)
        Else
            If a.Text IsNot Nothing Then controls.OfType(Of TextBox)().First().Text = a.Text
            For Each c In controls.OfType(Of CheckBox)()
                c.Checked = a.Tick
            Next
        End If
        ' Mono keeps a dialog's DialogResult when it is shown again: it is cleared here, so that a dialog
        ' that closes is known by it, and waits to be hidden or shown again before it is answered again.
        top.DialogResult = DialogResult.None
        controls.OfType(Of Button)().First(Function(b) b.Text = a.Button).PerformClick()
        If top.DialogResult <> DialogResult.None Then
            answered.Add(top)
            AddHandler top.VisibleChanged, AddressOf Hidden
        End If
    End Sub

    ' Mono tells that a dialog was hidden, or only that it is shown again.
    Private Sub Hidden(sender As Object, e As EventArgs)
        Dim f As Form = sender
        answered.Remove(f)
        RemoveHandler f.VisibleChanged, AddressOf Hidden
    End Sub

    Private Function AllControls(parent As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each c As Control In parent.Controls
            all.Add(c)
            all.AddRange(AllControls(c))
        Next
        Return all
    End Function
End Module
