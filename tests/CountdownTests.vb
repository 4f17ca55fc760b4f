''' <summary>
''' Drives runningform's countdown from start to end: each test sets settings and forms, lets the
''' timers tick, and checks what is displayed, what is stored and what is logged. Expiring and
''' LockedOutToday set up two starting states used by several tests: a countdown due to end at its
''' next tick, and a day already over quota. Conditions that depend on a timer tick are passed to
''' WaitFor rather than asserted at once. The tests show what each logoff value does at expiry: 1
''' shuts down, 2 closes the browsers and 3 runs the custom command, while the countdowns started by
''' Counting log off.
''' </summary>
Public Class CountdownTests
    ''' <summary>Shows runningform and lets its countdown end at the next tick with the given action.</summary>
    Private Function Expiring(ByVal logoff As Integer) As DravaNix.runningform
        Dim running = Forms.runningform
        running.Show()
        ' logoff is set before Timer2 starts so that the expiry branch reads the requested action,
        ' and endtime = Now leaves zero or less time, so the first tick after enabling already
        ' expires.
        running.logoff = logoff
        running.endtime = Now
        running.Timer2.Enabled = True
        Return running
    End Function

    ''' <summary>
    ''' Sets the state of a day already used up: overtime is flagged for today's date, the program
    ''' is enabled and quotaon is 1, the daily quota mode. Because day equals Today, the new-day
    ''' reset checked in ANewDayClearsOvertime leaves overtime set.
    ''' </summary>
    Private Sub LockedOutToday()
        Settings.overtime = True
        Settings.day = Today
        Settings.enabled = True
        Settings.quotaon = 1
    End Sub

    ''' <summary>
    ''' Starts a 30-minute countdown with Counting(2), whose end time PanelTests checks as 30
    ''' minutes ahead. The test then makes the warning due at once and finally ends the countdown.
    ''' </summary>
    <Fact>
    Public Sub CountdownShowsTheTimeLeftWarnsAndLogsOff()
        RunUi(Sub()
                  Dim panel = Counting(2)
                  Dim running = Forms.runningform
                  ' warningmin 5 with warned False and warningtime Now makes the warning due on
                  ' the next tick, and the warning form then shows the 5 in Label2.
                  running.warningmin = 5
                  running.warned = False
                  running.warningtime = Now
                  Assert.True(WaitFor(Function() panel.Label13.Text.EndsWith("Secs. Remaining")))
                  ' The tray text shows whole minutes. endtime is 30 minutes after the start, so
                  ' after the first ticks 29 minutes and some seconds remain, which display as 0
                  ' Hours, 29 Mins.
                  Assert.StartsWith("DravaNix:  0 Hours, 29 Mins.", running.trayicon.Text)
                  Assert.True(Forms.warning.Visible)
                  Assert.Equal("5", Forms.warning.Label2.Text)
                  ' Moving endtime to now ends the countdown. The form disposes itself and logs
                  ' "/l", the log-off argument.
                  running.endtime = Now
                  Assert.True(WaitFor(Function() running.IsDisposed))
                  Assert.Equal("/l" & vbLf, Log())
              End Sub)
    End Sub

    ''' <summary>
    ''' In daily quota mode the time left is written to settings while the countdown runs. resume1
    ''' marks that a remainder was stored, and smin holds its whole minutes, 29 once the first tick
    ''' has passed.
    ''' </summary>
    <Fact>
    Public Sub QuotaExpiryRecordsOvertimeAndTheTimeLeft()
        RunUi(Sub()
                  Dim panel = Counting(1)
                  Assert.True(WaitFor(Function() Settings.resume1))
                  Assert.Equal(29, Settings.smin)
                  Forms.runningform.endtime = Now
                  Assert.True(WaitFor(Function() panel.IsDisposed))
                  ' Expiry sets overtime, so a later start on the same day opens the lock screen,
                  ' which is the state LockedOutToday recreates.
                  Assert.True(Settings.overtime)
                  Assert.Equal("/l" & vbLf, Log())
              End Sub)
    End Sub

    ''' <summary>
    ''' The three other actions run in turn within one UI session, each starting from a fresh
    ''' Expiring call.
    ''' </summary>
    <Fact>
    Public Sub ExpiryShutsDownClosesTheBrowsersOrRunsTheCommand()
        RunUi(Sub()
                  Dim running = Expiring(1)
                  Assert.True(WaitFor(Function() running.IsDisposed))
                  ' These are the shutdown arguments: -s with a 10-second delay (-t 10) and a
                  ' comment (-c).
                  Assert.Equal("-s -t 10 -c DravaNix Scheduled Shutdown" & vbLf, Log())

                  Settings.quotaon = 1
                  Dim command = InHome("command")
                  ' The script touches a file named after itself plus ".ran", so its run leaves a
                  ' marker that the test can wait for. chmod makes it executable, and WaitForExit
                  ' makes sure the bit is set before the expiry.
                  IO.File.WriteAllText(command, "#!/bin/sh" & vbLf & "touch ""$0.ran""" & vbLf)
                  Process.Start("chmod", "+x " & command).WaitForExit()
                  Settings.customfile = command
                  running = Expiring(3)
                  Assert.True(WaitFor(Function() IO.File.Exists(command & ".ran")))

                  Settings.onlinemode = True
                  ' A copy of /bin/sleep under the name chrome gives a running process with that
                  ' name. It sleeps 30, so it would still be running when the wait ends unless
                  ' action 2 ends it, which is the case when onlinemode is on.
                  Dim chrome = IO.Path.Combine(IO.Path.GetTempPath(), "chrome")
                  IO.File.Copy("/bin/sleep", chrome, True)
                  Dim browser = Process.Start(chrome, "30")
                  Expiring(2)
                  Assert.True(WaitFor(Function() browser.HasExited))
                  ' onlineover is set by this expiry, and Reset Quota clears it again, as
                  ' PanelTests checks.
                  Assert.True(Settings.onlineover)
              End Sub)
    End Sub

    ''' <summary>
    ''' Button10 pauses: Timer2 stops, the pause screen appears and Label13 reports the paused
    ''' state. A click on the pause screen restarts Timer2 and disposes the screen.
    ''' </summary>
    <Fact>
    Public Sub PauseShowsThePauseScreenAndAClickResumes()
        RunUi(Sub()
                  Dim panel = Counting(1)
                  panel.Button10.PerformClick()
                  Dim pause = Forms.pausescreen
                  Assert.True(pause.Visible And Not Forms.runningform.Timer2.Enabled)
                  Assert.StartsWith("Paused With", panel.Label13.Text)
                  Raise(pause, "OnClick")
                  Assert.True(pause.IsDisposed And Forms.runningform.Timer2.Enabled)
              End Sub)
    End Sub

    ''' <summary>
    ''' Lock and unlock go straight to suspend.seslock, which maps them to Suspend and Resume. With
    ''' Timer2 running and quotaon 1, the lock clicks traypause. The pause screen is then visible,
    ''' so the unlock calls its resumetimer.
    ''' </summary>
    <Fact>
    Public Sub AutopausePausesOnLockAndGoesOnAtUnlock()
        RunUi(Sub()
                  Dim panel = Counting(1)
                  panel.CheckBox5.Checked = True
                  ' Checking CheckBox5 is expected to store disableautopause.
                  Assert.True(Settings.disableautopause)
                  DravaNix.suspend.seslock(Nothing, New Microsoft.Win32.SessionSwitchEventArgs(Microsoft.Win32.SessionSwitchReason.SessionLock))
                  Assert.True(Forms.pausescreen.Visible And Not Forms.runningform.Timer2.Enabled)
                  DravaNix.suspend.seslock(Nothing, New Microsoft.Win32.SessionSwitchEventArgs(Microsoft.Win32.SessionSwitchReason.SessionUnlock))
                  Assert.True(Forms.runningform.Timer2.Enabled)
                  ' After the unlock the countdown runs again, and the panel is expected to be
                  ' disposed.
                  Assert.True(panel.IsDisposed)
              End Sub)
    End Sub

    ''' <summary>
    ''' quotaon 3 is the time-window mode. A window from midnight to 23:59 contains the current time
    ''' unless the test runs in the day's last minute, so Run Immediately starts a countdown shown
    ''' in minutes. Moving the window's end to now makes a later tick log off.
    ''' </summary>
    <Fact>
    Public Sub TimeWindowShowsTheMinutesLeftAndLogsOffAtItsEnd()
        RunUi(Sub()
                  Settings.enabled = True
                  Settings.quotaon = 3
                  Settings.timewindowstart = Today
                  Settings.timewindowend = Today.AddMinutes(23 * 60 + 59)
                  Dim panel = Unlocked()
                  panel.Button4.PerformClick()
                  Assert.True(WaitFor(Function() panel.Label13.Text.EndsWith("Mins. Remaining")))
                  Assert.True(Settings.timewindowleft > 0)
                  Settings.timewindowend = Now
                  Assert.True(WaitFor(Function() Log() = "/l" & vbLf))
              End Sub)
    End Sub

    ''' <summary>
    ''' A window that begins an hour from now has not started, so showing runningform opens
    ''' quotaover at once with the outside-the-window text.
    ''' </summary>
    <Fact>
    Public Sub OutsideTheWindowTheLockScreenSaysSo()
        RunUi(Sub()
                  Settings.enabled = True
                  Settings.quotaon = 3
                  Settings.timewindowstart = Now.AddHours(1)
                  Settings.timewindowend = Now.AddHours(2)
                  Forms.runningform.Show()
                  Assert.True(Forms.quotaover.Visible)
                  Assert.Contains("outside the allotted time window.", Forms.quotaover.Label1.Text)
              End Sub)
    End Sub

    ''' <summary>
    ''' On a locked-out day runningform opens quotaover and starts Timer1, the countdown that ends
    ''' the session unless the password is entered. "secret" is expected to be accepted; the program
    ''' then reports that it has shut down, disposes both forms and clears overtime.
    ''' </summary>
    <Fact>
    Public Sub OverQuotaLockScreenEndsWithThePassword()
        RunUi(Sub()
                  LockedOutToday()
                  Dim running = Forms.runningform
                  running.Show()
                  Dim lock = Forms.quotaover
                  Assert.True(lock.Visible And running.Timer1.Enabled)
                  lock.TextBox1.Text = "secret"
                  lock.OK_Button.PerformClick()
                  Assert.Equal("DravaNix has been shut down successfully.", Shown.Single())
                  Assert.True(lock.IsDisposed And running.IsDisposed)
                  Assert.False(Settings.overtime)
              End Sub)
    End Sub

    ''' <summary>
    ''' Label3, the administrator link, becomes enabled only after a delay, hence the wait limit of
    ''' 7. Clicking it closes the lock screen and shows the control panel while the over-quota
    ''' countdown goes on. Setting overtimecount to 29 is expected to make that countdown end within
    ''' the wait and log off.
    ''' </summary>
    <Fact>
    Public Sub LockScreenOffersTheAdministratorLinkThenLogsOff()
        RunUi(Sub()
                  LockedOutToday()
                  Dim running = Forms.runningform
                  running.Show()
                  Dim lock = Forms.quotaover
                  Assert.True(WaitFor(Function() lock.Label3.Enabled, 7))
                  Raise(lock.Label3, "OnClick")
                  Assert.True(lock.IsDisposed And Forms.Form1.Visible)
                  running.overtimecount = 29
                  Assert.True(WaitFor(Function() running.IsDisposed))
                  Assert.Equal("/l" & vbLf, Log())
              End Sub)
    End Sub

    ''' <summary>
    ''' The first Close is refused while oktoclose is unset, so the panel is not disposed. sesend
    ''' sets the flag on Form1, pausescreen and quotaover, after which Close goes through. resume1
    ''' is cleared before sesended, so its True value afterwards shows that closing runningform
    ''' stored the time left again, 29 minutes.
    ''' </summary>
    <Fact>
    Public Sub SessionEndLetsTheFormsCloseAndStoresTheTimeLeft()
        RunUi(Sub()
                  Dim panel = Counting(1)
                  Dim running = Forms.runningform
                  Assert.True(WaitFor(Function() Settings.resume1))
                  panel.Close()
                  Assert.False(panel.IsDisposed)
                  DravaNix.shuttingdown.sesend(Nothing, New Microsoft.Win32.SessionEndingEventArgs(Microsoft.Win32.SessionEndReasons.Logoff))
                  panel.Close()
                  Assert.True(panel.IsDisposed And Forms.pausescreen.oktoclose And Forms.quotaover.oktoclose)
                  Settings.resume1 = False
                  DravaNix.shuttingdown.sesended(Nothing, New Microsoft.Win32.SessionEndedEventArgs(Microsoft.Win32.SessionEndReasons.Logoff))
                  Assert.True(running.IsDisposed And Settings.resume1)
                  Assert.Equal(29, Settings.smin)
              End Sub)
    End Sub

    ''' <summary>
    ''' bt6.bat in the startup folder is overwritten with a script that creates a marker file, so
    ''' that its start can be detected. The file's earlier text is written back in Finally, so later
    ''' tests find it unchanged even when the assertion fails.
    ''' </summary>
    <Fact>
    Public Sub HelperIsStartedWhenItIsNotRunning()
        RunUi(Sub()
                  Dim helper = IO.Path.Combine(Application.StartupPath, "bt6.bat")
                  Dim standIn = IO.File.ReadAllText(helper)
                  Dim started = InHome("helper")
                  IO.File.WriteAllText(helper, "#!/bin/sh" & vbLf & "touch " & started & vbLf)
                  Try
                      Forms.runningform.Show()
                      Assert.True(WaitFor(Function() IO.File.Exists(started)))
                  Finally
                      IO.File.WriteAllText(helper, standIn)
                  End Try
              End Sub)
    End Sub
End Class
