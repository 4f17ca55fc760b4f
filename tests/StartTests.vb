''' <summary>
''' Runs the program's start-up paths: Main with a saved length, the first-run password setup with
''' both outcomes, a start with the program enabled, and the daily reset of overtime. Main runs its
''' message loop until its forms close, so the first test reads the panel from a Timer that ticks
''' inside that loop and then closes the forms itself. Values are copied out during the tick and
''' asserted only after Main returns.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartOpensTheLockedPanelAndTheTrayIcon()
        RunUi(Sub()
                  Settings.min = 25
                  Dim title = "", tray = "", locked = False, minutes = 0D
                  Dim check As New Timer With {.Interval = 200}
                  AddHandler check.Tick,
                      Sub()
                          If Not Forms.Form1.Visible Then Return
                          check.Stop()
                          title = Forms.Form1.Text
                          Dim icon = Forms.runningform.trayicon
                          ' The tray icon's text and menu items are joined into one string,
                          ' "text:item,item,item", so that a single assertion can check both.
                          tray = icon.Text & ":" & String.Join(",", icon.ContextMenu.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text))
                          locked = Forms.Form1.Button1.Enabled And Not Forms.Form1.CheckBox1.Enabled
                          minutes = Forms.Form1.NumericUpDown1.Value
                          ' oktoclose is set first because the panel otherwise refuses Close, as
                          ' the session-end test in CountdownTests shows.
                          Forms.Form1.oktoclose = True
                          Forms.Form1.Close()
                          Forms.runningform.Close()
                      End Sub
                  check.Start()
                  DravaNix.My.MyApplication.Main({})
                  Assert.Equal("DravaNix Control Panel  (Version 2.2.1)", title)
                  Assert.Equal("DravaNix:View Control Panel,About,Pause", tray)
                  Assert.True(locked)
                  Assert.Equal(25D, minutes)
              End Sub)
    End Sub

    ''' <summary>
    ''' First run asks for the password twice. Matching entries clear firstrun and store the
    ''' password in a form other than the typed text, and the No answer declines the help offer. The
    ''' same password then unlocks the panel.
    ''' </summary>
    <Fact>
    Public Sub FirstRunStoresTheRepeatedPassword()
        RunUi(Sub()
                  Settings.firstrun = True
                  Answer = Function(f) If(f.Name = "passwordenter", Typed(f, "pw1", "pw1"), DialogResult.No)
                  Forms.Form1.Show()
                  Assert.True(WaitFor(Function() Shown.Count = 2))
                  Assert.Equal("Would you like to view the help documentation now?", Shown(1))
                  Assert.False(Settings.firstrun)
                  Assert.NotEqual("pw1", Settings.password)
                  Forms.Form1.TextBox1.Text = "pw1"
                  Forms.Form1.Button1.PerformClick()
                  Assert.True(Forms.Form1.unlocked)
              End Sub)
    End Sub

    <Fact>
    Public Sub FirstRunCancelOrDifferingEntriesCloseTheProgram()
        ' Each answer runs in its own RunUi: a cancelled dialog, and two different entries. Either
        ' way the must-enter message appears, the panel closes within a wait limit of 8, and
        ' firstrun and newpass stay True.
        For Each entries As Func(Of Form, DialogResult) In {Function(f) DialogResult.Cancel, Function(f) If(f.Name = "passwordenter", Typed(f, "pw1", "pw2"), DialogResult.OK)}
            RunUi(Sub()
                      Settings.firstrun = True
                      Answer = entries
                      Dim panel = Forms.Form1
                      panel.Show()
                      Assert.True(WaitFor(Function() panel.IsDisposed, 8))
                      Assert.Equal({"passwordenter", "You must enter a password to use DravaNix. The application will now close."}, Shown)
                      Assert.True(Settings.firstrun)
                      Assert.True(Settings.newpass)
                  End Sub)
        Next
    End Sub

    ''' <summary>
    ''' An enabled start with min set to 10 starts Timer2 with endtime 9 to 10 minutes ahead and
    ''' then closes the panel by itself.
    ''' </summary>
    <Fact>
    Public Sub EnabledStartRunsTheCountdownAndClosesToTheTray()
        RunUi(Sub()
                  Settings.enabled = True
                  Settings.min = 10
                  Dim panel = Forms.Form1
                  panel.Show()
                  Assert.True(WaitFor(Function() panel.IsDisposed, 10))
                  Assert.True(Forms.runningform.Timer2.Enabled)
                  Assert.InRange(Forms.runningform.endtime, Now.AddMinutes(9), Now.AddMinutes(10))
              End Sub)
    End Sub

    ''' <summary>
    ''' A stored day before today makes runningform's start clear overtime and resume1 and store
    ''' today's date, so quotaover does not open.
    ''' </summary>
    <Fact>
    Public Sub ANewDayClearsOvertime()
        RunUi(Sub()
                  Settings.day = Today.AddDays(-1)
                  Settings.overtime = True
                  Settings.resume1 = True
                  Settings.enabled = True
                  Settings.quotaon = 1
                  Forms.runningform.Show()
                  Assert.False(Settings.overtime)
                  Assert.False(Settings.resume1)
                  Assert.Equal(Today, Settings.day)
                  Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) f.Name = "quotaover")
              End Sub)
    End Sub
End Class
