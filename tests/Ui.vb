''' <summary>
''' Runs each test's body on a UI thread of its own (the forms' default instances belong to it, so
''' every test starts with fresh forms), answers the program's modal dialogs and pumps its timers.
''' </summary>
Module Ui
    ''' <summary>The text of every message box, or the name of every other dialog, in order.</summary>
    Public Shown As New List(Of String)
    ''' <summary>How a modal dialog is answered; Cancel unless a test says otherwise.</summary>
    Public Answer As Func(Of Form, DialogResult)
    Public ReadOnly RunKey As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    Function Forms() As DravaNix.My.MyProject.MyForms
        Return DravaNix.My.MyProject.Forms
    End Function

    Function Settings() As DravaNix.My.MySettings
        Return DravaNix.My.MySettings.Default
    End Function

    ''' <summary>A file in the test run's own HOME.</summary>
    Function InHome(ByVal name As String) As String
        Return IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), name)
    End Function

    ''' <summary>What the shutdown stand-in recorded.</summary>
    Function Log() As String
        Return If(IO.File.Exists(InHome("shutdown.log")), IO.File.ReadAllText(InHome("shutdown.log")), "")
    End Function

    ''' <summary>Runs body with default settings but the given ones, a password "secret" and no first run.</summary>
    Sub RunUi(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Threading.Thread(
            Sub()
                Shown.Clear()
                Answer = Function(f) DialogResult.Cancel
                IO.File.Delete(InHome("shutdown.log"))
                Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RunKey).Close()
                Settings.Reset()
                Settings.firstrun = False
                Settings.password = "secret"
                Dim answering As New Timer With {.Interval = 50}
                AddHandler answering.Tick, AddressOf AnswerDialogs
                answering.Start()
                Try
                    body()
                Catch ex As Exception
                    failure = ex
                Finally
                    answering.Dispose()
                    For Each f In Application.OpenForms.Cast(Of Form).ToList()
                        f.Dispose()
                    Next
                End Try
            End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso f.Visible Then
                Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Shown.Add(If(text Is Nothing, f.Name, CStr(text.GetValue(f))))
                f.DialogResult = Answer(f)
            End If
        Next
    End Sub

    ''' <summary>Lets the program's timers run until done holds, for at most the given seconds.</summary>
    Function WaitFor(ByVal done As Func(Of Boolean), Optional ByVal seconds As Double = 5) As Boolean
        Dim until = Now.AddSeconds(seconds)
        Do Until done() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return done()
    End Function

    ''' <summary>Raises a control's event, as the mouse or the keyboard does: Raise(c, "OnClick").</summary>
    Sub Raise(ByVal c As Control, ByVal method As String, Optional ByVal args As EventArgs = Nothing)
        GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {If(args, EventArgs.Empty)})
    End Sub

    ''' <summary>Types both entries into passwordenter and presses OK.</summary>
    Function Typed(ByVal f As Form, ByVal first As String, ByVal second As String) As DialogResult
        Dim dialog = DirectCast(f, DravaNix.passwordenter)
        dialog.TextBox1.Text = first
        dialog.TextBox2.Text = second
        Return DialogResult.OK
    End Function

    ''' <summary>Opens the control panel after the start (its countdown doesn't start by itself) and unlocks it.</summary>
    Function Unlocked() As DravaNix.Form1
        Forms.runningform.firstload = False
        Dim panel = Forms.Form1
        panel.Show()
        panel.TextBox1.Text = "secret"
        panel.Button1.PerformClick()
        Return panel
    End Function

    ''' <summary>Unlocks the panel in a mode (1 daily quota, 2 session) and runs a 30-minute countdown.</summary>
    Function Counting(ByVal mode As Integer) As DravaNix.Form1
        Settings.enabled = True
        Settings.quotaon = mode
        Dim panel = Unlocked()
        panel.NumericUpDown1.Value = 30
        panel.NumericUpDown5.Value = 30
        panel.Button4.PerformClick()
        Return panel
    End Function
End Module
