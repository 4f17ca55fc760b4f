' Handlers on the settings form that check the countdown inputs, save them to My.Settings and
' start runningform's Timer2 with an end time and an optional warning time. Each run mode, picked
' by RadioButton3, RadioButton4 or RadioButton6, reads its own input controls. Button4 starts the
' countdown and then locks the active mode's controls, Button5 stops Timer2 and unlocks them
' again, and Button7 restarts from the NumericUpDown5/6 inputs. State shared with runningform
' includes endtime, warned, warningmin, warningtime, logoff and Timer2 itself, while the radio
' handlers write logoff and quotaon to settings.
Partial Public Class Form1
    Public Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' All inputs are saved before any checking, so rejected values still persist even when no
        ' countdown starts.
        My.Settings.min = NumericUpDown1.Value
        My.Settings.hour = NumericUpDown3.Value
        My.Settings.warningtime = NumericUpDown2.Value
        My.Settings.warningtime2 = NumericUpDown4.Value
        My.Settings.min1 = NumericUpDown5.Value
        My.Settings.hour1 = NumericUpDown6.Value
        My.Settings.timewindowwarning = NumericUpDown8.Value
        ' Only the 0 case is written here; the value 1 is stored by RadioButton2's own
        ' CheckedChanged handler.
        If RadioButton1.Checked Then My.Settings.logoff = 0

        ' This only ever sets automatic to True; nothing in this method clears it.
        If CheckBox2.Checked Then My.Settings.automatic = True
        My.Settings.Save()

        ' Branches are tried in order: RadioButton4 without resume1, RadioButton3, RadioButton4
        ' with resume1, RadioButton6, and otherwise a fallback that repeats the first branch. VB's
        ' And does not short-circuit, so both operands are always evaluated.
        If RadioButton4.Checked And Not My.Settings.resume1 Then
            ' The minimum-time and warning checks apply only when the hour field is zero. For
            ' example, 1 hour, 0 minutes and a 10-minute warning passes all three checks, giving a
            ' 60-minute countdown with the warning due at 50.
            If NumericUpDown6.Value = 0 And NumericUpDown5.Value = 0 Then
                MsgBox("The time until the action has not been set.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            ElseIf NumericUpDown5.Value < My.Settings.mintime And NumericUpDown6.Value = 0 Then
                MsgBox("The time must be at least " & My.Settings.mintime & " minutes or longer.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            ElseIf NumericUpDown4.Value >= NumericUpDown5.Value And NumericUpDown6.Value = 0 Then
                MsgBox("The warning time is the same or longer than the shutdown time.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            Else
                ' Total minutes from hours and minutes: 30 minutes and 1 hour give 90, so endtime
                ' is now plus 90 minutes.
                countdownmin = NumericUpDown5.Value + (NumericUpDown6.Value * 60)
                runningform.endtime = DateTime.Now.AddMinutes(countdownmin)
                ' Ticks once a second; enabling Timer2 is what the later control-locking block
                ' tests for.
                runningform.Timer2.Interval = 1000
                runningform.Timer2.Enabled = True
                Button3.Text = "Apply and Hide"
                ' A zero warning sets warned to True up front and leaves warningtime and
                ' warningmin untouched; any other value clears warned and schedules the warning.
                If NumericUpDown4.Value = 0 Then
                    runningform.warned = True
                Else
                    runningform.warned = False
                    runningform.warningmin = NumericUpDown4.Value
                    ' The warning is due at the end time minus the warning minutes: a 90-minute
                    ' countdown with a 10-minute warning gives now plus 80 minutes.
                    runningform.warningtime = DateTime.Now.AddMinutes(countdownmin - NumericUpDown4.Value)


                End If
            End If
        ElseIf RadioButton3.Checked Then
            If NumericUpDown1.Value = 0 And NumericUpDown3.Value = 0 Then
                MsgBox("The time until the action has not been set.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            ElseIf NumericUpDown1.Value < My.Settings.mintime And NumericUpDown3.Value = 0 Then
                MsgBox("The time must be at least " & My.Settings.mintime & " minutes or longer.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            ElseIf NumericUpDown2.Value >= NumericUpDown1.Value And NumericUpDown3.Value = 0 Then
                MsgBox("The warning time is the same or longer than the shutdown time.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            Else

                countdownmin = NumericUpDown1.Value + (NumericUpDown3.Value * 60)
                runningform.endtime = DateTime.Now.AddMinutes(countdownmin)
                runningform.Timer2.Interval = 1000
                runningform.Timer2.Enabled = True
                Button3.Text = "Apply and Hide"
                If NumericUpDown2.Value = 0 Then
                    runningform.warned = True
                Else
                    runningform.warned = False
                    runningform.warningmin = NumericUpDown2.Value
                    runningform.warningtime = DateTime.Now.AddMinutes(countdownmin - NumericUpDown2.Value)
                End If
            End If
        ElseIf My.Settings.resume1 And RadioButton4.Checked Then
            ' The resumed length comes from the saved smin and shour without any checks, for
            ' example 15 and 2 give 135 minutes. The warning still comes from NumericUpDown4.
            countdownmin = My.Settings.smin + (My.Settings.shour * 60)
            runningform.endtime = DateTime.Now.AddMinutes(countdownmin)
            runningform.Timer2.Interval = 1000
            runningform.Timer2.Enabled = True
            Button3.Text = "Apply and Hide"
            If NumericUpDown4.Value = 0 Then
                runningform.warned = True
            Else
                runningform.warned = False
                runningform.warningmin = NumericUpDown4.Value
                runningform.warningtime = DateTime.Now.AddMinutes(countdownmin - NumericUpDown4.Value)
            End If
        ElseIf RadioButton6.Checked Then
            ' The full picker values are compared, date included, so equal start and end values
            ' pass this check.
            If DateTimePicker1.Value > DateTimePicker2.Value Then
                MsgBox("The beginning time for the window is after the end time.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            ElseIf My.Settings.timewindowstart > Now And My.Settings.enabled And My.Settings.quotaon = 3 And unlocked = True Or My.Settings.timewindowend < Now And My.Settings.enabled And My.Settings.quotaon = 3 And unlocked = True Then
                ' When quotaover is already showing, nothing is saved and Timer2 is not started.
                If quotaover.Visible = False Then
                    MsgBox("The time window will be applied next time Timeout starts, because the current time is outside the window.", MsgBoxStyle.Information)
                    My.Settings.timewindowstart = DateTimePicker1.Value
                    My.Settings.timewindowend = DateTimePicker2.Value
                End If
            ElseIf My.Settings.timewindowstart > Now And My.Settings.enabled And My.Settings.quotaon = 3 And unlocked = False Or My.Settings.timewindowend < Now And My.Settings.enabled And My.Settings.quotaon = 3 And unlocked = False Then
                ' Same outside-window test with unlocked False: the quotaover prompt is shown and
                ' the new window is not saved.
                quotaover.Label1.Text = "You have tried to access this account" & vbNewLine & "outside the allotted time window." & vbNewLine & "Please type the password, or you" & vbNewLine & "will be logged out in 30 seconds."
                quotaover.Label4.Visible = True
                quotaover.Label3.Visible = True
                quotaover.Show()
            Else
                ' Reached when now lies inside the stored window, or when enabled is off or
                ' quotaon is not 3. This branch sets no endtime and no countdownmin.
                My.Settings.timewindowstart = DateTimePicker1.Value
                My.Settings.timewindowend = DateTimePicker2.Value
                runningform.Timer2.Interval = 1000
                runningform.Timer2.Enabled = True
                Button3.Text = "Apply and Hide"
                If NumericUpDown8.Value = 0 Then
                    runningform.warned = True
                Else
                    runningform.warned = False
                    runningform.warningmin = NumericUpDown8.Value
                    ' The warning is counted back from the window end: an end of 21:00 with 15
                    ' minutes gives 20:45.
                    runningform.warningtime = DateTimePicker2.Value.AddMinutes(-(NumericUpDown8.Value))
                End If
            End If
        Else
            ' Reached only when no mode radio button is checked, since RadioButton4 with resume1
            ' is caught by the earlier branch; it repeats the NumericUpDown5/6 checks.
            If NumericUpDown6.Value = 0 And NumericUpDown5.Value = 0 Then
                MsgBox("The time until the action has not been set.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            ElseIf NumericUpDown5.Value < My.Settings.mintime And NumericUpDown6.Value = 0 Then
                MsgBox("The time must be at least " & My.Settings.mintime & " minutes or longer.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            ElseIf NumericUpDown4.Value >= NumericUpDown5.Value And NumericUpDown6.Value = 0 Then
                MsgBox("The warning time is the same or longer than the shutdown time.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            Else

                countdownmin = NumericUpDown5.Value + (NumericUpDown6.Value * 60)
                runningform.endtime = DateTime.Now.AddMinutes(countdownmin)
                runningform.Timer2.Interval = 1000
                runningform.Timer2.Enabled = True
                Button3.Text = "Apply and Hide"
                If NumericUpDown4.Value = 0 Then
                    runningform.warned = True
                Else
                    runningform.warned = False
                    runningform.warningmin = NumericUpDown4.Value
                    runningform.warningtime = DateTime.Now.AddMinutes(countdownmin - NumericUpDown4.Value)

                End If
            End If
        End If
        ' This tests Timer2's current state, not whether this click started it, so a timer already
        ' running before a rejected input still causes the lock.
        If runningform.Timer2.Enabled = True Then
            If RadioButton4.Checked Then
                GroupBox4.Enabled = False
                RadioButton3.Enabled = False
                RadioButton4.Enabled = False
                RadioButton6.Enabled = False
                Button12.Enabled = False
                GroupBox10.Enabled = False
                Button9.Enabled = False

                GroupBox7.Enabled = False
                ' In this mode Button7 and CheckBox2 stay usable while the rest of the
                ' configuration is locked.
                Button7.Enabled = True
                GroupBox3.Enabled = False
                GroupBox5.Enabled = False
                CheckBox2.Enabled = True
                GroupBox1.Enabled = False
                Button4.Enabled = False
                Label17.Enabled = False
                Label18.Enabled = False
                NumericUpDown8.Enabled = False

            End If
            If RadioButton3.Checked = True Then
                Label6.Enabled = False
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                RadioButton3.Enabled = False
                RadioButton4.Enabled = False
                RadioButton6.Enabled = False
                GroupBox10.Enabled = False
                GroupBox4.Enabled = False
                GroupBox7.Enabled = False
                Label5.Enabled = False
                Label7.Enabled = False
                Label8.Enabled = False
                RadioButton1.Enabled = False
                RadioButton2.Enabled = False
                GroupBox1.Enabled = False
                Button4.Enabled = False
                NumericUpDown1.Enabled = False
                NumericUpDown2.Enabled = False
                NumericUpDown3.Enabled = False
                CheckBox2.Enabled = True
                Label9.Enabled = False
                Label4.Enabled = False
                NumericUpDown4.Enabled = False
                Label17.Enabled = False
                Label18.Enabled = False
                NumericUpDown8.Enabled = False
            End If
            ' Some controls are disabled twice here, which has no further effect.
            If RadioButton6.Checked = True Then
                Label15.Enabled = False
                Label16.Enabled = False
                DateTimePicker1.Enabled = False
                RadioButton3.Enabled = False
                GroupBox10.Enabled = False
                RadioButton4.Enabled = False
                RadioButton6.Enabled = False
                DateTimePicker2.Enabled = False
                GroupBox3.Enabled = False
                RadioButton3.Enabled = False
                RadioButton4.Enabled = False
                RadioButton6.Enabled = False
                GroupBox10.Enabled = False
                GroupBox4.Enabled = False
                GroupBox1.Enabled = False
                Button4.Enabled = False
                Label17.Enabled = False
                Label18.Enabled = False
                NumericUpDown8.Enabled = False
            End If
        End If
        ' This runs after the mode blocks, so a locked state overrides their enabling of
        ' CheckBox2.
        If unlocked = False Then CheckBox2.Enabled = False
        ' In a single-line If, both colon-separated statements belong to Then, so CheckBox2 is
        ' disabled only under the same condition as Button7.
        If pausescreen.Visible = True And RadioButton4.Checked = True Then Button7.Enabled = False : CheckBox2.Enabled = False
    End Sub

    Public Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The label is set from the state before stopping, and the current text is prefixed rather
        ' than replaced.
        If runningform.Timer2.Enabled = True Then
            Label13.Text = "Stopped With  " & Label13.Text
        Else
            Label13.Text = "The Timer Is Not Running"
        End If

        Button3.Text = "Apply and Close"
        runningform.Timer2.Enabled = False
        ' The tray text is reset along with stopping Timer2.
        runningform.trayicon.Text = "DravaNix"
        ' GoTo skips the later quota messages. Because quotaon values are distinct, at most one
        ' message is shown either way.
        If My.Settings.quotaon = 1 Then MsgBox("The timer has been stopped. It can be resumed by clicking 'Run Immediately', or reset by clicking 'Reset Quota'.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information) : GoTo afterMessage
        If My.Settings.quotaon = 2 Then MsgBox("The timer has been stopped. It can be resumed by clicking 'Run Immediately'.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information) : GoTo afterMessage
        If My.Settings.quotaon = 3 Then MsgBox("The time window restriction has been temporarily disabled. It can be reinstated by clicking 'Run Immediately'.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
afterMessage:
        ' Timer2 was disabled just above, so the unlocking below runs on every stop.
        If runningform.Timer2.Enabled = False Then
            If RadioButton3.Checked Then
                GroupBox3.Enabled = True
                GroupBox4.Enabled = True
                GroupBox10.Enabled = True
                Label6.Enabled = True
                RadioButton3.Enabled = True
                RadioButton4.Enabled = True
                RadioButton6.Enabled = True
                GroupBox2.Enabled = True
                Label5.Enabled = True
                Label7.Enabled = True
                Label8.Enabled = True
                Button2.Enabled = True
                Button4.Enabled = True
                GroupBox7.Enabled = True
                Button5.Enabled = True
                NumericUpDown1.Enabled = True
                NumericUpDown2.Enabled = True
                NumericUpDown3.Enabled = True
                RadioButton1.Enabled = True
                RadioButton2.Enabled = True
                GroupBox1.Enabled = True
                CheckBox2.Enabled = True
                ' CheckBox3 is enabled again only in RadioButton4 mode; the RadioButton3 and
                ' RadioButton6 paths leave it disabled or untouched.
                CheckBox3.Enabled = False
                Label9.Enabled = False
                Label4.Enabled = False
                NumericUpDown4.Enabled = False
                Label17.Enabled = False
                Label18.Enabled = False
                NumericUpDown8.Enabled = False
            ElseIf RadioButton4.Checked Then
                GroupBox4.Enabled = True
                GroupBox3.Enabled = True
                GroupBox5.Enabled = True
                GroupBox10.Enabled = True
                RadioButton3.Enabled = True
                RadioButton4.Enabled = True
                RadioButton6.Enabled = True
                Button7.Enabled = True
                Button2.Enabled = True
                GroupBox7.Enabled = True
                Button4.Enabled = True
                Button5.Enabled = True
                CheckBox2.Enabled = True
                CheckBox3.Enabled = True
                GroupBox1.Enabled = True
                RadioButton1.Enabled = True
                RadioButton2.Enabled = True
                Label9.Enabled = True
                Label4.Enabled = True
                NumericUpDown4.Enabled = True
                Label17.Enabled = False
                Label18.Enabled = False
                NumericUpDown8.Enabled = False
            ElseIf RadioButton6.Checked Then
                GroupBox4.Enabled = True
                GroupBox3.Enabled = True
                ' In window mode GroupBox5, GroupBox7 and Button10 stay disabled, while the window
                ' pickers and NumericUpDown8 are enabled.
                GroupBox5.Enabled = False
                GroupBox10.Enabled = True
                RadioButton3.Enabled = True
                RadioButton4.Enabled = True
                RadioButton6.Enabled = True
                Label15.Enabled = True
                Label16.Enabled = True
                DateTimePicker1.Enabled = True
                DateTimePicker2.Enabled = True
                GroupBox1.Enabled = True
                Button4.Enabled = True
                RadioButton1.Enabled = True
                ' Setting this raises RadioButton1_CheckedChanged if it was not already checked,
                ' which writes logoff 0 and saves settings.
                RadioButton1.Checked = True
                Button10.Enabled = False
                GroupBox7.Enabled = False
                Label17.Enabled = True
                Label18.Enabled = True
                NumericUpDown8.Enabled = True
            End If
        End If
    End Sub

    

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' CheckedChanged also fires when code sets Checked, so changing the box from code calls
        ' AddCurrentKey or RemoveCurrentKey too. The running executable's path is passed as the
        ' value.
        If CheckBox2.Checked Then Call AddCurrentKey("DravaNix", Application.ExecutablePath) Else Call RemoveCurrentKey("DravaNix")

    End Sub

   

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        AboutBox1.Show()

    End Sub


    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        AboutBox1.Show()
    End Sub


    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked Then
            ' logoff is kept both in runningform's field and in settings, and it is saved at once.
            runningform.logoff = 0
            My.Settings.logoff = 0
            My.Settings.Save()
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked Then
            ' Same pairing as RadioButton1, with the value 1.
            runningform.logoff = 1
            My.Settings.logoff = 1
            My.Settings.Save()
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked Then
            My.Settings.quotaon = 2
            GroupBox3.Enabled = True
            Label6.Enabled = True
            GroupBox2.Enabled = True
            Label5.Enabled = True
            Label7.Enabled = True
            ' Selecting this mode disables the RadioButton4-side inputs (NumericUpDown4,
            ' CheckBox3, Button7) and the window pickers, while enabling the NumericUpDown1/2/3
            ' inputs.
            RadioButton7.Enabled = False
            Label8.Enabled = True
            Button2.Enabled = True
            Button4.Enabled = True
            Button10.Enabled = False
            Button12.Enabled = False
            Button5.Enabled = True
            NumericUpDown1.Enabled = True
            NumericUpDown2.Enabled = True
            NumericUpDown3.Enabled = True
            RadioButton1.Enabled = True
            RadioButton2.Enabled = True
            GroupBox1.Enabled = True
            CheckBox2.Enabled = True
            GroupBox5.Enabled = False
            Button7.Enabled = False
            Label9.Enabled = False
            CheckBox3.Enabled = False
            Label4.Enabled = False
            NumericUpDown4.Enabled = False
            RadioButton2.Enabled = True
            RadioButton5.Enabled = False
            ' This forces RadioButton1, which through its handler sets logoff to 0 in both
            ' runningform and settings.
            RadioButton1.Checked = True
            Label15.Enabled = False
            Label16.Enabled = False
            DateTimePicker1.Enabled = False
            DateTimePicker2.Enabled = False
            Label17.Enabled = False
            Label18.Enabled = False
            NumericUpDown8.Enabled = False
        End If
    End Sub

    Public Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Timer2 is stopped before the checks, so rejected input leaves the countdown stopped
        ' rather than still running.
        runningform.Timer2.Enabled = False
        ' The same fields as Button4 are saved, except timewindowwarning; onlineover is also
        ' cleared.
        My.Settings.min = NumericUpDown1.Value
        My.Settings.hour = NumericUpDown3.Value
        My.Settings.warningtime = NumericUpDown2.Value
        My.Settings.warningtime2 = NumericUpDown4.Value
        My.Settings.min1 = NumericUpDown5.Value
        My.Settings.hour1 = NumericUpDown6.Value
        My.Settings.onlineover = False
        If RadioButton1.Checked Then My.Settings.logoff = 0
        If CheckBox2.Checked Then My.Settings.automatic = True
        My.Settings.Save()

        ' Always uses the NumericUpDown5/6/4 inputs, whichever mode radio button is checked, with
        ' the same checks as Button4's first branch.
        If NumericUpDown6.Value = 0 And NumericUpDown5.Value = 0 Then
            MsgBox("The time until the action has not been set.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
        ElseIf NumericUpDown5.Value < My.Settings.mintime And NumericUpDown6.Value = 0 Then
            MsgBox("The time must be at least " & My.Settings.mintime & " minutes or longer.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
        ElseIf NumericUpDown4.Value >= NumericUpDown5.Value And NumericUpDown6.Value = 0 Then
            MsgBox("The warning time is the same or longer than the shutdown time.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
        Else

            ' For example, 45 minutes and 0 hours give 45; with a 5-minute warning, warningtime
            ' lands at now plus 40.
            countdownmin = NumericUpDown5.Value + (NumericUpDown6.Value * 60)
            runningform.endtime = DateTime.Now.AddMinutes(countdownmin)
            runningform.Timer2.Interval = 1000
            runningform.Timer2.Enabled = True
            If NumericUpDown4.Value = 0 Then
                runningform.warned = True
            Else
                runningform.warned = False
                runningform.warningmin = NumericUpDown4.Value
                runningform.warningtime = DateTime.Now.AddMinutes(countdownmin - NumericUpDown4.Value)
            End If
            ' Shown only on success; unlike Button4, this method changes neither Button3's text
            ' nor any control's enabled state.
            MsgBox("The Quota has been reset, and the Timer is running.", MsgBoxStyle.Information)
        End If
    End Sub

    

    ''' <summary>
    ''' Clicking the group box checks its radio button, which raises that button's CheckedChanged
    ''' handler, such as the RadioButton3 layout handler above.
    ''' </summary>
    Private Sub GroupBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.Click
        RadioButton3.Checked = True
    End Sub

    Private Sub GroupBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox4.Click
        ' Same as GroupBox3, for RadioButton4; no RadioButton4 CheckedChanged handler is defined
        ' in this class part.
        RadioButton4.Checked = True
    End Sub

End Class
