''' <summary>
''' Exercises Form1, the control panel, one control at a time. Each test unlocks the panel or starts
''' a countdown, then works a button, check box or field. It then checks the settings written, the
''' state of runningform's timers and the messages collected in Shown. The quotaon values follow the
''' panel's groups: 1 is the daily quota, 2 is the fixed countdown set in NumericUpDown1, and 3 is
''' the time window set with the two date pickers. The logoff values follow the expiry choices: 0
''' logs off, 1 shuts down, 2 works with online mode, and 3 runs the custom command.
''' </summary>
Public Class PanelTests
    ''' <summary>
    ''' With the daily quota saved, unlocking enables the quota group, its minutes field and the
    ''' Enable box, and disables the password box.
    ''' </summary>
    <Fact>
    Public Sub RightPasswordUnlocksTheSavedMode()
        RunUi(Sub()
                  Settings.enabled = True
                  Settings.quotaon = 1
                  Dim panel = Unlocked()
                  Assert.True(panel.GroupBox5.Enabled And panel.NumericUpDown4.Enabled And panel.CheckBox1.Enabled)
                  Assert.False(panel.TextBox1.Enabled)
              End Sub)
    End Sub

    ''' <summary>
    ''' A wrong password is refused on both paths. In the panel, a wrong entry confirmed with Enter
    ''' is cleared and the controls stay locked. On the lock screen, a wrong entry leaves the screen
    ''' up and overtime set. Both paths show the same message, so Shown holds it twice.
    ''' </summary>
    <Fact>
    Public Sub WrongPasswordsAreRefused()
        RunUi(Sub()
                  Dim panel = Forms.Form1
                  panel.Show()
                  panel.TextBox1.Text = "nope"
                  Raise(panel.TextBox1, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
                  Assert.Equal("", panel.TextBox1.Text)
                  Assert.False(panel.CheckBox1.Enabled)
                  Settings.overtime = True
                  Settings.day = Today
                  Settings.enabled = True
                  Settings.quotaon = 1
                  ' Close and then Show restart runningform, so its start-up sees the locked-out
                  ' day and opens quotaover.
                  Forms.runningform.Close()
                  Forms.runningform.Show()
                  Forms.quotaover.TextBox1.Text = "nope"
                  Forms.quotaover.OK_Button.PerformClick()
                  Assert.Equal({"Incorrect Password", "Incorrect Password"}, Shown)
                  Assert.True(Forms.quotaover.Visible)
                  Assert.True(Settings.overtime)
              End Sub)
    End Sub

    <Fact>
    Public Sub ChangePasswordTakesMatchingEntries()
        RunUi(Sub()
                  Dim panel = Unlocked()
                  Answer = Function(f) Typed(f, "new", "new")
                  panel.Button2.PerformClick()
                  ' A stored value without the pbkdf2 prefix would have to equal "new" to match.
                  ' Passing both this assertion and the next one therefore means the new password
                  ' was stored hashed.
                  Assert.NotEqual("new", Settings.password)
                  Assert.True(DravaNix.passwordenter.passwordmatches("new"))
                  ' There are two refusals: two different entries, with every other dialog
                  ' answered OK, and a cancelled dialog. Each ends with the not-changed message
                  ' and leaves "new" in force.
                  For Each refused As Func(Of Form, DialogResult) In {Function(f) If(f.Name = "passwordenter", Typed(f, "one", "two"), DialogResult.OK), Function(f) DialogResult.Cancel}
                      Answer = refused
                      panel.Button2.PerformClick()
                      Assert.Equal("The password has NOT been changed.", Shown.Last())
                  Next
                  Assert.True(DravaNix.passwordenter.passwordmatches("new"))
              End Sub)
    End Sub

    ''' <summary>
    ''' Checking Enable makes the fixed-countdown controls usable. After Run Immediately with 30
    ''' minutes, unchecking it stops Timer2, shows the stopped state and stores enabled as False.
    ''' </summary>
    <Fact>
    Public Sub EnableTurnsOnTheModeAndDisableStopsTheCountdown()
        RunUi(Sub()
                  Dim panel = Unlocked()
                  panel.CheckBox1.Checked = True
                  Assert.True(panel.RadioButton3.Enabled And panel.NumericUpDown1.Enabled)
                  panel.NumericUpDown1.Value = 30
                  panel.Button4.PerformClick()
                  Assert.True(Forms.runningform.Timer2.Enabled)
                  panel.CheckBox1.Checked = False
                  Assert.False(Forms.runningform.Timer2.Enabled)
                  Assert.StartsWith("Stopped With", panel.Label13.Text)
                  Assert.False(Settings.enabled)
              End Sub)
    End Sub

    ''' <summary>
    ''' Each mode's control sets quotaon at once and enables its own fields. RadioButton4 gives 1
    ''' with the quota group. A click on GroupBox10 gives 3, enables the date pickers and unchecks
    ''' RadioButton4. GroupBox3 gives 2, enabling NumericUpDown1 and disabling the pickers.
    ''' </summary>
    <Fact>
    Public Sub ModesAreChosenByTheirButtonsAndGroups()
        RunUi(Sub()
                  Settings.enabled = True
                  Dim panel = Unlocked()
                  panel.RadioButton4.Checked = True
                  Assert.Equal(1, Settings.quotaon)
                  Assert.True(panel.GroupBox5.Enabled)
                  Raise(panel.GroupBox10, "OnClick")
                  Assert.Equal(3, Settings.quotaon)
                  Assert.True(panel.DateTimePicker1.Enabled)
                  Assert.False(panel.RadioButton4.Checked)
                  Raise(panel.GroupBox3, "OnClick")
                  Assert.Equal(2, Settings.quotaon)
                  Assert.True(panel.NumericUpDown1.Enabled And Not panel.DateTimePicker1.Enabled)
              End Sub)
    End Sub

    ''' <summary>
    ''' Counting(2) starts a 30-minute countdown: endtime lies 29.9 to 30 minutes ahead, the time
    ''' field and Run Immediately are locked, min is saved as 30, and Button3 becomes Apply and
    ''' Hide.
    ''' </summary>
    <Fact>
    Public Sub RunImmediatelyStartsTheCountdownAndLocksTheFields()
        RunUi(Sub()
                  Dim panel = Counting(2)
                  Assert.True(Forms.runningform.Timer2.Enabled)
                  Assert.InRange(Forms.runningform.endtime, Now.AddMinutes(29.9), Now.AddMinutes(30))
                  Assert.False(panel.NumericUpDown1.Enabled Or panel.Button4.Enabled)
                  Assert.Equal(30, Settings.min)
                  Assert.Equal("Apply and Hide", panel.Button3.Text)
              End Sub)
    End Sub

    ''' <summary>
    ''' Three refusals follow, each with its own message and none starting Timer2. The first has no
    ''' time set. The second has a warning of 10 that is not shorter than the time of 10. The third
    ''' has a window that begins at 18:00 but ends at 09:00.
    ''' </summary>
    <Fact>
    Public Sub RunImmediatelyRefusesBadTimes()
        RunUi(Sub()
                  Settings.enabled = True
                  Dim panel = Unlocked()
                  panel.Button4.PerformClick()
                  panel.NumericUpDown1.Value = 10
                  panel.NumericUpDown2.Value = 10
                  panel.Button4.PerformClick()
                  panel.RadioButton6.Checked = True
                  panel.DateTimePicker1.Value = Today.AddHours(18)
                  panel.DateTimePicker2.Value = Today.AddHours(9)
                  panel.Button4.PerformClick()
                  Assert.Equal({"The time until the action has not been set.", "The warning time is the same or longer than the shutdown time.",
                                "The beginning time for the window is after the end time."}, Shown)
                  Assert.False(Forms.runningform.Timer2.Enabled)
              End Sub)
    End Sub

    ''' <summary>
    ''' NumericUpDown7 stores mintime as soon as it changes. A 5-minute countdown is then refused
    ''' because 5 is below 7, and the message quotes the 7.
    ''' </summary>
    <Fact>
    Public Sub MinimumTimeIsSavedAndChecked()
        RunUi(Sub()
                  Settings.enabled = True
                  Dim panel = Unlocked()
                  panel.NumericUpDown7.Value = 7
                  Assert.Equal(7, Settings.mintime)
                  panel.NumericUpDown1.Value = 5
                  panel.Button4.PerformClick()
                  Assert.Equal("The time must be at least 7 minutes or longer.", Shown.Single())
                  Assert.False(Forms.runningform.Timer2.Enabled)
              End Sub)
    End Sub

    ''' <summary>
    ''' Stop (Button5) halts Timer2, explains how to resume, unlocks the time field and Run
    ''' Immediately, and shows the stopped state.
    ''' </summary>
    <Fact>
    Public Sub StopEndsTheCountdownAndFreesTheFields()
        RunUi(Sub()
                  Dim panel = Counting(2)
                  panel.Button5.PerformClick()
                  Assert.False(Forms.runningform.Timer2.Enabled)
                  Assert.Equal("The timer has been stopped. It can be resumed by clicking 'Run Immediately'.", Shown.Single())
                  Assert.True(panel.NumericUpDown1.Enabled And panel.Button4.Enabled)
                  Assert.StartsWith("Stopped With", panel.Label13.Text)
              End Sub)
    End Sub

    ''' <summary>
    ''' Reset Quota takes its length from NumericUpDown5. A value of 45 puts endtime 44.9 to 45
    ''' minutes ahead, clears onlineover and confirms. A value of 0 is refused with the not-set
    ''' message, so exactly two messages appear.
    ''' </summary>
    <Fact>
    Public Sub ResetQuotaRestartsFromTheFields()
        RunUi(Sub()
                  Settings.onlineover = True
                  Dim panel = Counting(1)
                  panel.NumericUpDown5.Value = 45
                  panel.Button7.PerformClick()
                  Assert.InRange(Forms.runningform.endtime, Now.AddMinutes(44.9), Now.AddMinutes(45))
                  Assert.Equal("The Quota has been reset, and the Timer is running.", Shown.Single())
                  Assert.False(Settings.onlineover)
                  panel.NumericUpDown5.Value = 0
                  panel.Button7.PerformClick()
                  Assert.Equal("The time until the action has not been set.", Shown.Last())
                  Assert.Equal(2, Shown.Count)
              End Sub)
    End Sub

    ''' <summary>
    ''' With no countdown running, Button3 is Apply and Close: it saves the time field, 15 into min,
    ''' and disposes both the panel and runningform.
    ''' </summary>
    <Fact>
    Public Sub ApplyAndCloseSavesTheFieldsAndEnds()
        RunUi(Sub()
                  Dim panel = Unlocked()
                  panel.NumericUpDown1.Value = 15
                  Dim running = Forms.runningform
                  panel.Button3.PerformClick()
                  Assert.True(panel.IsDisposed And running.IsDisposed)
                  Assert.Equal(15, Settings.min)
              End Sub)
    End Sub

    ''' <summary>
    ''' While a countdown runs, the same button hides instead: the panel is disposed, but
    ''' runningform stays visible with Timer2 running.
    ''' </summary>
    <Fact>
    Public Sub ApplyAndHideKeepsTheCountdown()
        RunUi(Sub()
                  Dim panel = Counting(2)
                  panel.Button3.PerformClick()
                  Assert.True(panel.IsDisposed)
                  Assert.True(Forms.runningform.Timer2.Enabled And Forms.runningform.Visible)
              End Sub)
    End Sub

    ''' <summary>
    ''' While Timer1, the over-quota countdown, runs, Apply is refused with the password prompt and
    ''' the panel stays open.
    ''' </summary>
    <Fact>
    Public Sub ApplyIsRefusedWhileTheOverQuotaCountdownRuns()
        RunUi(Sub()
                  Dim panel = Unlocked()
                  Forms.runningform.Timer1.Enabled = True
                  panel.Button3.PerformClick()
                  Assert.Equal("Enter the password to stop this session from automatically terminating.", Shown.Single())
                  Assert.True(panel.Visible)
              End Sub)
    End Sub

    ''' <summary>
    ''' Checking the box writes the executable path as the DravaNix value under the key named by
    ''' RunKey in the current user's hive, and unchecking deletes it. The key opened beforehand
    ''' reads both states.
    ''' </summary>
    <Fact>
    Public Sub StartAtLogonAddsAndRemovesTheRunValue()
        RunUi(Sub()
                  Settings.enabled = True
                  Dim panel = Unlocked()
                  Dim key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(RunKey)
                  panel.CheckBox2.Checked = True
                  Assert.Equal(Application.ExecutablePath, key.GetValue("DravaNix"))
                  panel.CheckBox2.Checked = False
                  Assert.Null(key.GetValue("DravaNix"))
              End Sub)
    End Sub

    ''' <summary>
    ''' With the key deleted, checking the box shows the permissions message. Answer recreates the
    ''' key while that message is up, yet the box still ends unchecked.
    ''' </summary>
    <Fact>
    Public Sub StartAtLogonWithoutTheRunKeyTellsOfPermissions()
        RunUi(Sub()
                  Settings.enabled = True
                  Dim panel = Unlocked()
                  Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(RunKey)
                  ' The administrator mends the permissions while the first message is up.
                  Answer = Function(f)
                               Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RunKey).Close()
                               Return DialogResult.OK
                           End Function
                  panel.CheckBox2.Checked = True
                  Assert.StartsWith("This user does not have access to change their personal settings in the Registry.", Shown.Single())
                  Assert.False(panel.CheckBox2.Checked)
              End Sub)
    End Sub

    ''' <summary>
    ''' Each expiry choice is stored in logoff, and runningform.logoff is checked for CheckBox3 and
    ''' RadioButton7. RadioButton2 gives 1. CheckBox3 selects RadioButton5 for 2. Unchecking
    ''' CheckBox3 returns to RadioButton1 and disables RadioButton5. RadioButton7 gives 3. Because
    ''' customfile is preset, the custom command is accepted, and Button12 is expected to leave it
    ''' as it was.
    ''' </summary>
    <Fact>
    Public Sub ActionAtExpiryIsChosenAndSaved()
        RunUi(Sub()
                  Settings.enabled = True
                  Settings.quotaon = 1
                  Settings.customfile = "/bin/true"
                  Dim panel = Unlocked()
                  panel.RadioButton2.Checked = True
                  Assert.Equal(1, Settings.logoff)
                  panel.CheckBox3.Checked = True
                  Assert.True(panel.RadioButton5.Checked)
                  Assert.Equal(2, Forms.runningform.logoff)
                  panel.CheckBox3.Checked = False
                  Assert.True(panel.RadioButton1.Checked And Not panel.RadioButton5.Enabled)
                  panel.RadioButton7.Checked = True
                  Assert.Equal(3, Settings.logoff)
                  Assert.Equal(3, Forms.runningform.logoff)
                  panel.Button12.PerformClick()
                  Assert.Equal("/bin/true", Settings.customfile)
              End Sub)
    End Sub

    ''' <summary>
    ''' Choosing the custom command with no customfile shows two messages, first asking for a file
    ''' and then falling back, and returns logoff to 0 with RadioButton1 checked.
    ''' </summary>
    <Fact>
    Public Sub CustomCommandWithoutAFileFallsBackToLogOff()
        RunUi(Sub()
                  Settings.enabled = True
                  Settings.quotaon = 1
                  Dim panel = Unlocked()
                  panel.RadioButton7.Checked = True
                  Assert.Equal("You must select a file to execute when the time is up.", Shown.First())
                  Assert.Equal("You must select a valid file for this feature to work. Defaulting to the Log Off action.", Shown.Last())
                  Assert.True(panel.RadioButton1.Checked)
                  Assert.Equal(0, Settings.logoff)
              End Sub)
    End Sub

    ''' <summary>
    ''' CheckBox4 turns the tooltips on and stores tooltips as True. Unchecking it removes them, so
    ''' GetToolTip returns an empty string.
    ''' </summary>
    <Fact>
    Public Sub PopupHelpSetsAndRemovesTheTooltips()
        RunUi(Sub()
                  Dim panel = Unlocked()
                  panel.CheckBox4.Checked = True
                  Assert.Equal("Click this button to unlock the control panel for unrestricted access.", panel.ToolTip1.GetToolTip(panel.Button1))
                  Assert.True(Settings.tooltips)
                  panel.CheckBox4.Checked = False
                  Assert.Equal("", panel.ToolTip1.GetToolTip(panel.Button1))
              End Sub)
    End Sub

    ''' <summary>
    ''' Button8 opens helpupdateform titled for help, together with a message on browsing the help.
    ''' Button9 retitles the same default form for updates and keeps it visible.
    ''' </summary>
    <Fact>
    Public Sub HelpAndUpdatesOpenInTheBuiltInBrowser()
        RunUi(Sub()
                  Dim panel = Unlocked()
                  panel.Button8.PerformClick()
                  Assert.Equal("DravaNix Help", Forms.helpupdateform.Text)
                  Assert.StartsWith("You can browse through this online help documentation", Shown.Single())
                  panel.Button9.PerformClick()
                  Assert.Equal("DravaNix Updates", Forms.helpupdateform.Text)
                  Assert.True(Forms.helpupdateform.Visible)
              End Sub)
    End Sub

    ''' <summary>
    ''' About works without unlocking: the panel is only shown, and AboutBox1 displays the version
    ''' text.
    ''' </summary>
    <Fact>
    Public Sub AboutShowsTheVersion()
        RunUi(Sub()
                  Dim panel = Forms.Form1
                  panel.Show()
                  panel.Button6.PerformClick()
                  Assert.True(Forms.AboutBox1.Visible)
                  Assert.Equal("Version 2.2.1", Forms.AboutBox1.LabelVersion.Text)
              End Sub)
    End Sub

    ''' <summary>
    ''' Security settings store killtaskmgretc. Once it is on, a process named taskmgr is expected
    ''' to be ended by runningform.Timer3's check. Here that process is a copy of /bin/sleep set to
    ''' sleep 30.
    ''' </summary>
    <Fact>
    Public Sub SecuritySettingsEndTaskManager()
        RunUi(Sub()
                  Dim panel = Unlocked()
                  panel.Button11.PerformClick()
                  Forms.securitysettings.CheckBox1.Checked = True
                  Forms.securitysettings.OK_Button.PerformClick()
                  Assert.True(Settings.killtaskmgretc)
                  Dim taskmgr = IO.Path.Combine(IO.Path.GetTempPath(), "taskmgr")
                  IO.File.Copy("/bin/sleep", taskmgr, True)
                  Dim p = Process.Start(taskmgr, "30")
                  Assert.True(WaitFor(Function() p.HasExited))
              End Sub)
    End Sub

    ''' <summary>
    ''' Dragging Label12 moves the window by the cursor's travel: from (100,100) to (150,130) is 50
    ''' right and 30 down. Every mouse event carries the same zero coordinates, so the offset
    ''' follows Cursor.Position. A click on PictureBox6 then minimizes the window.
    ''' </summary>
    <Fact>
    Public Sub TitleStripMovesAndMinimizesTheWindow()
        RunUi(Sub()
                  Dim panel = Forms.Form1
                  panel.Show()
                  Dim left = panel.Left, top = panel.Top
                  Dim press As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
                  Cursor.Position = New Drawing.Point(100, 100)
                  Raise(panel.Label12, "OnMouseDown", press)
                  Cursor.Position = New Drawing.Point(150, 130)
                  Raise(panel.Label12, "OnMouseMove", press)
                  Raise(panel.Label12, "OnMouseUp", press)
                  Assert.Equal(left + 50, panel.Left)
                  Assert.Equal(top + 30, panel.Top)
                  Raise(panel.PictureBox6, "OnClick")
                  Assert.True(WaitFor(Function() panel.WindowState = FormWindowState.Minimized))
              End Sub)
    End Sub
End Class
