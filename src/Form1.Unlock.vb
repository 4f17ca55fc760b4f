Partial Class Form1
    ''' <summary>
    ''' Win32 Sleep from kernel32 blocks the calling thread, here the UI thread, for the given
    ''' number of milliseconds; Timer1_Tick uses it to pause before closing the form.
    ''' </summary>
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
    ''' <summary>
    ''' Counts Timer1 ticks; Timer1_Tick acts only once it exceeds 1, so the close sequence starts
    ''' on the second tick at the earliest, never the first.
    ''' </summary>
    Public passtime As Integer
    ''' <summary>
    ''' Set to True only by a correct password in Button1_Click; CheckBox1_CheckedChanged reads it
    ''' to decide whether toggling CheckBox1 may enable the mode controls or must keep them
    ''' disabled.
    ''' </summary>
    Public unlocked As Boolean

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' Label13 shows the timer status; Button1_Click and CheckBox1_CheckedChanged rewrite its text
    ''' whenever they stop runningform's timers.
    ''' </summary>
    Friend WithEvents Label13 As System.Windows.Forms.Label

    ''' <summary>
    ''' Checks the typed text with passwordenter.passwordmatches. On a match it stops runningform's
    ''' timers if Timer1 was running and enables the settings controls. Which mode controls it
    ''' enables depends on CheckBox1, on whether runningform.Timer2 is still running, and on which
    ''' of RadioButton3, RadioButton4 or RadioButton6 is checked. On a mismatch it only reports the
    ''' error, and unlocked keeps its value.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If passwordenter.passwordmatches(TextBox1.Text) Then 'Is the password correct?
            ' The typed password is cleared at once so it doesn't stay visible in the box after
            ' unlocking.
            TextBox1.Text = ""
            ' When Timer1 is running, unlocking halts it along with Timer2, resets overtimecount
            ' to 0 and shows the stopped status in black.
            If My.Forms.runningform.Timer1.Enabled = True Then
                My.Forms.runningform.Timer1.Enabled = False
                My.Forms.runningform.overtimecount = 0
                Label13.ForeColor = Color.Black
                Label13.Text = "The Timer Is Not Running"
                ' Because Timer2 is turned off here, the Timer2 test further down is True only
                ' when Timer2 was running without Timer1.
                My.Forms.runningform.Timer2.Enabled = False
                Button3.Text = "Apply and Close"
            End If

            ' These controls are enabled on every correct password, whatever CheckBox1 or the
            ' timers show.
            Button11.Enabled = True
            CheckBox1.Enabled = True

            Button5.Enabled = True

            ' The password controls are disabled so the box can't be submitted again, while
            ' Button2 (change password) becomes usable only from now on.
            Label1.Enabled = False
            Label2.Enabled = False
            Button1.Enabled = False
            Button2.Enabled = True
            TextBox1.Enabled = False

            Button8.Enabled = True
            Button9.Enabled = True
            ' The unlocked state is recorded before any mode controls are set; later CheckBox1
            ' toggles depend on it.
            unlocked = True
            CheckBox6.Enabled = True
            ' With CheckBox1 unchecked, nothing beyond the general controls above is enabled.
            If CheckBox1.Checked = True Then
                RadioButton3.Enabled = True

                CheckBox5.Enabled = True
                RadioButton4.Enabled = True

                RadioButton6.Enabled = True
                NumericUpDown7.Enabled = True
                Label14.Enabled = True
                ' Timer2 still running: the RadioButton3 and RadioButton6 cases disable the mode
                ' radio buttons and most settings, so the active mode can't be changed while it
                ' runs. The RadioButton4 case leaves its settings editable.
                If My.Forms.runningform.Timer2.Enabled = True Then

                    ' RadioButton3 mode while running: almost every group and numeric input is
                    ' disabled, leaving Button2, Button4, Button5 and CheckBox2 usable.
                    If RadioButton3.Checked = True Then
                        GroupBox3.Enabled = False
                        GroupBox4.Enabled = False
                        GroupBox10.Enabled = False
                        Label6.Enabled = False
                        GroupBox2.Enabled = False
                        Label5.Enabled = False
                        Label7.Enabled = False
                        Label8.Enabled = False
                        Button2.Enabled = True
                        Button10.Enabled = False
                        Button4.Enabled = True
                        GroupBox7.Enabled = False
                        Button5.Enabled = True
                        NumericUpDown1.Enabled = False
                        NumericUpDown2.Enabled = False
                        NumericUpDown3.Enabled = False

                        RadioButton3.Enabled = False
                        RadioButton4.Enabled = False
                        RadioButton6.Enabled = False
                        RadioButton1.Enabled = False
                        RadioButton2.Enabled = False
                        GroupBox1.Enabled = False

                        CheckBox2.Enabled = True


                        CheckBox3.Enabled = False
                        Label9.Enabled = False
                        Label4.Enabled = False
                        NumericUpDown4.Enabled = False
                        Label17.Enabled = False
                        Label18.Enabled = False
                        NumericUpDown8.Enabled = False

                    ElseIf RadioButton4.Checked = True Then
                        GroupBox4.Enabled = True
                        GroupBox3.Enabled = True
                        GroupBox5.Enabled = True
                        GroupBox10.Enabled = True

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
                    ElseIf RadioButton6.Checked = True Then
                        GroupBox4.Enabled = False
                        GroupBox3.Enabled = False
                        GroupBox5.Enabled = False
                        GroupBox10.Enabled = False

                        Label15.Enabled = True
                        Label16.Enabled = True
                        CheckBox2.Enabled = True
                        RadioButton3.Enabled = False
                        RadioButton4.Enabled = False
                        RadioButton6.Enabled = False

                        DateTimePicker1.Enabled = True
                        DateTimePicker2.Enabled = True
                        GroupBox1.Enabled = False
                        Button4.Enabled = True
                        RadioButton1.Enabled = False


                        ' RadioButton1 is forced checked while it is disabled, so the RadioButton6
                        ' mode always runs with that option and the user can't change it.
                        RadioButton1.Checked = True
                        Button10.Enabled = False
                        GroupBox7.Enabled = False
                        Label17.Enabled = True
                        Label18.Enabled = True
                        NumericUpDown8.Enabled = True
                    End If
                Else

                    ' Timer2 not running: the selected mode's settings become fully editable. The
                    ' RadioButton3 and RadioButton4 cases also store My.Settings.enabled as True.
                    If RadioButton3.Checked = True Then
                        GroupBox3.Enabled = True
                        GroupBox4.Enabled = True
                        GroupBox10.Enabled = True
                        Label6.Enabled = True
                        GroupBox2.Enabled = True
                        Label5.Enabled = True

                        Button10.Enabled = False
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
                        My.Settings.enabled = True
                        CheckBox2.Enabled = True



                        CheckBox3.Enabled = False
                        Label9.Enabled = False
                        Label4.Enabled = False
                        NumericUpDown4.Enabled = False
                        Label17.Enabled = False
                        Label18.Enabled = False
                        NumericUpDown8.Enabled = False
                    ElseIf RadioButton4.Checked = True Then
                        GroupBox4.Enabled = True
                        GroupBox3.Enabled = True
                        GroupBox5.Enabled = True
                        GroupBox10.Enabled = True

                        Button7.Enabled = True
                        My.Settings.enabled = True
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
                    ElseIf RadioButton6.Checked = True Then
                        GroupBox4.Enabled = True
                        GroupBox3.Enabled = True
                        GroupBox5.Enabled = False

                        GroupBox10.Enabled = True
                        Label15.Enabled = True
                        Label16.Enabled = True
                        DateTimePicker1.Enabled = True
                        DateTimePicker2.Enabled = True
                        GroupBox1.Enabled = True
                        Button4.Enabled = True
                        RadioButton1.Enabled = True
                        RadioButton1.Checked = True
                        Button10.Enabled = False
                        GroupBox7.Enabled = False
                        Label17.Enabled = True
                        Label18.Enabled = True
                        NumericUpDown8.Enabled = True
                    Else
                        ' No mode radio button checked: the mode-specific inputs are disabled and
                        ' My.Settings.enabled is stored as False.
                        GroupBox7.Enabled = False
                        NumericUpDown7.Enabled = False
                        Label14.Enabled = False
                        Label6.Enabled = False
                        GroupBox2.Enabled = False
                        Label5.Enabled = False
                        Label7.Enabled = False
                        Label8.Enabled = False
                        Button4.Enabled = False

                        NumericUpDown1.Enabled = False
                        NumericUpDown2.Enabled = False
                        NumericUpDown3.Enabled = False
                        My.Settings.enabled = False
                        CheckBox2.Enabled = False

                        RadioButton1.Enabled = False
                        RadioButton2.Enabled = False
                        GroupBox1.Enabled = False
                        Label17.Enabled = False
                        Label18.Enabled = False
                        NumericUpDown8.Enabled = False
                    End If

                End If

            End If
        Else 'It is not correct, show an error message and clear the txt box.
            ' Wrong password: the error is shown, then the box is emptied, focused and selected so
            ' the user can retype at once.
            MsgBox("Incorrect Password", MsgBoxStyle.Critical)
            TextBox1.Text = ""
            TextBox1.Focus()
            TextBox1.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Reuses the passwordenter form as a modal new-password dialog. A new password is stored only
    ''' when the dialog returns OK and both boxes hold identical text, and what is saved is the
    ''' hashpassword result rather than the typed text.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The prompt is rewritten and both boxes emptied before ShowDialog so no earlier entry
        ' carries over; the label keeps this new text after the dialog closes.
        My.Forms.passwordenter.Label1.Text = "Please enter a new password for DravaNix." & vbNewLine &
        "The password must not be known by the user who this" & vbNewLine & "software is designed to restrict."
        My.Forms.passwordenter.TextBox1.Text = ""
        My.Forms.passwordenter.TextBox2.Text = ""
        My.Forms.passwordenter.ShowDialog()
        ' Any result other than OK, or two entries that differ, falls to the message below and
        ' leaves My.Settings.password unchanged.
        If My.Forms.passwordenter.DialogResult = Windows.Forms.DialogResult.OK And My.Forms.passwordenter.TextBox1.Text = My.Forms.passwordenter.TextBox2.Text Then
            My.Settings.password = passwordenter.hashpassword(My.Forms.passwordenter.TextBox1.Text)

        Else
            MsgBox("The password has NOT been changed.", MsgBoxStyle.Information)

        End If
    End Sub


    ''' <summary>
    ''' Each tick adds one to passtime. From the second tick on, it clears runningform.firstload,
    ''' sets oktoclose, runs bt7.bat from the startup folder hidden and waits for it to exit, sleeps
    ''' three seconds, then closes this form.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        passtime += 1
        If passtime > 1 Then
            My.Forms.runningform.firstload = False
            oktoclose = True
            ' Chr(34) puts double quotes around the path so a startup folder with spaces is passed
            ' as one command. The True argument makes Shell wait for that process to exit before
            ' the next line runs.
            Shell(Chr(34) & Application.StartupPath & "\bt7.bat" & Chr(34), AppWinStyle.Hide, True)
            ' The UI thread is blocked for 3000 ms here, so the form neither repaints nor responds
            ' before Me.Close.
            Sleep(3000)
            Me.Close()
        End If

    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Pressing Enter in the password box submits it by calling Button1_Click directly, exactly
        ' as a click would.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            Button1_Click(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Re-applies the mode controls' enabled state whenever CheckBox1 changes, along three paths.
    ''' Checked and unlocked enables the selected mode's controls. Unchecked and unlocked disables
    ''' them and stops runningform.Timer2. Any change while still locked only disables them.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True And unlocked = True Then
            RadioButton3.Enabled = True
            RadioButton4.Enabled = True

            GroupBox6.Enabled = True
            CheckBox5.Enabled = True
            GroupBox10.Enabled = True

            RadioButton6.Enabled = True
            CheckBox2.Enabled = True
            ' Checking CheckBox1 also checks CheckBox2, and the unchecked branch clears it, so
            ' this handler keeps the two in step.
            CheckBox2.Checked = True
            NumericUpDown7.Enabled = True
            Label14.Enabled = True
            Button3.Text = "Apply and Close"

            ' RadioButton3 mode: NumericUpDown1 to NumericUpDown3 and their labels are enabled,
            ' while NumericUpDown4, Label4 and Label9 stay off, matching Button1_Click's
            ' non-running RadioButton3 case.
            If RadioButton3.Checked = True Then
                GroupBox3.Enabled = True
                GroupBox4.Enabled = True
                Label6.Enabled = True
                GroupBox2.Enabled = True
                Label5.Enabled = True
                Label7.Enabled = True
                Label8.Enabled = True
                Button2.Enabled = True
                GroupBox7.Enabled = True

                Button4.Enabled = True
                Button5.Enabled = True
                Button10.Enabled = False
                NumericUpDown1.Enabled = True
                NumericUpDown2.Enabled = True
                NumericUpDown3.Enabled = True
                RadioButton1.Enabled = True
                RadioButton2.Enabled = True
                GroupBox1.Enabled = True
                My.Settings.enabled = True
                CheckBox2.Enabled = True
                Label9.Enabled = False
                Label4.Enabled = False
                NumericUpDown4.Enabled = False
                Label17.Enabled = False
                Label18.Enabled = False
                NumericUpDown8.Enabled = False
            End If
            ' RadioButton4 mode also enables RadioButton7, Button12 and Button10, which none of
            ' Button1_Click's RadioButton4 branches touch.
            If RadioButton4.Checked = True Then
                GroupBox4.Enabled = True
                GroupBox3.Enabled = True
                GroupBox5.Enabled = True
                RadioButton7.Enabled = True
                Button12.Enabled = True
                Button7.Enabled = True
                My.Settings.enabled = True
                Button2.Enabled = True
                Button4.Enabled = True
                Button10.Enabled = True
                Button5.Enabled = True
                GroupBox7.Enabled = True
                CheckBox2.Enabled = True
                GroupBox1.Enabled = True
                RadioButton1.Enabled = True
                RadioButton2.Enabled = True
                Label9.Enabled = True
                Label4.Enabled = True
                NumericUpDown4.Enabled = True
                Label17.Enabled = False
                Label18.Enabled = False
                NumericUpDown8.Enabled = False
            End If
            ' This mirrors Button1_Click's non-running RadioButton6 branch, except that here
            ' My.Settings.enabled is stored as True.
            If RadioButton6.Checked = True Then
                GroupBox4.Enabled = True
                GroupBox3.Enabled = True
                GroupBox5.Enabled = False

                GroupBox10.Enabled = True
                My.Settings.enabled = True
                Label15.Enabled = True
                Label16.Enabled = True
                DateTimePicker1.Enabled = True
                DateTimePicker2.Enabled = True
                GroupBox1.Enabled = True
                Button4.Enabled = True
                RadioButton1.Enabled = True
                Button10.Enabled = False
                RadioButton1.Checked = True
                GroupBox7.Enabled = False
                Label17.Enabled = True
                Label18.Enabled = True
                NumericUpDown8.Enabled = True
            End If
        ElseIf CheckBox1.Checked = False And unlocked = True Then
            RadioButton3.Enabled = False
            RadioButton4.Enabled = False

            GroupBox6.Enabled = False
            GroupBox10.Enabled = False

            CheckBox5.Enabled = False
            RadioButton6.Enabled = False
            CheckBox2.Enabled = False
            Button12.Enabled = False
            CheckBox2.Checked = False
            Button10.Enabled = False
            GroupBox7.Enabled = False
            NumericUpDown7.Enabled = False
            Label14.Enabled = False
            Button3.Text = "Apply and Close"
            If RadioButton4.Checked = True Then
                GroupBox4.Enabled = False
                GroupBox3.Enabled = False
                GroupBox5.Enabled = False
                Button7.Enabled = False
                My.Settings.enabled = False
                CheckBox2.Enabled = False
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
                GroupBox4.Enabled = False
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
                My.Settings.enabled = False
                CheckBox2.Enabled = False
                Label9.Enabled = False
                Label4.Enabled = False
                NumericUpDown4.Enabled = False
                Label17.Enabled = False
                Label18.Enabled = False
                NumericUpDown8.Enabled = False

            End If
            If RadioButton6.Checked = True Then
                Label15.Enabled = False
                Label16.Enabled = False
                DateTimePicker1.Enabled = False
                DateTimePicker2.Enabled = False
                GroupBox3.Enabled = False
                GroupBox4.Enabled = False
                GroupBox1.Enabled = False

                Button4.Enabled = False
                My.Settings.enabled = False

                Label17.Enabled = False
                Label18.Enabled = False
                NumericUpDown8.Enabled = False

            End If
            ' Label13 is rewritten before Timer2 is disabled so the test still sees the old state.
            ' If Timer2 was running, the current text gets a prefix, so a label reading X becomes
            ' "Stopped With  X".
            If My.Forms.runningform.Timer2.Enabled = True Then
                Label13.Text = "Stopped With  " + Label13.Text
            Else
                Label13.Text = "The Timer Is Not Running"
            End If
            My.Forms.runningform.Timer2.Enabled = False
            ' With Timer2 stopped, the tray icon tooltip is reset to the fixed program name.
            My.Forms.runningform.trayicon.Text = "DravaNix"

        Else
            ' Reached whenever unlocked is False, in either checked state. The mode controls are
            ' disabled and GroupBox6 is enabled. Button10 ends up enabled for RadioButton3 and
            ' RadioButton4 but disabled for RadioButton6, and neither My.Settings.enabled nor
            ' Timer2 is touched.
            CheckBox2.Enabled = False
            RadioButton3.Enabled = False
            RadioButton4.Enabled = False
            RadioButton6.Enabled = False
            CheckBox5.Enabled = False
            GroupBox6.Enabled = True
            Button3.Text = "Apply and Close"
            If RadioButton4.Checked = True Then
                GroupBox4.Enabled = False
                GroupBox5.Enabled = False
                Button7.Enabled = False
                CheckBox2.Enabled = False
                Button10.Enabled = True
                GroupBox1.Enabled = False
                Button4.Enabled = False

                Label17.Enabled = False
                Label18.Enabled = False
                NumericUpDown8.Enabled = False

            End If

            If RadioButton3.Checked = True Then
                Label6.Enabled = False
                GroupBox2.Enabled = False
                Label5.Enabled = False
                Label7.Enabled = False
                Label8.Enabled = False
                RadioButton1.Enabled = False
                RadioButton2.Enabled = False
                GroupBox1.Enabled = False
                Button4.Enabled = False
                Button10.Enabled = True
                NumericUpDown1.Enabled = False
                NumericUpDown2.Enabled = False
                NumericUpDown3.Enabled = False
                CheckBox2.Enabled = False
                Label9.Enabled = False
                Label4.Enabled = False
                NumericUpDown4.Enabled = False
                Label17.Enabled = False
                Label18.Enabled = False
                NumericUpDown8.Enabled = False
            End If
            If RadioButton6.Checked = True Then
                Label15.Enabled = False
                Label16.Enabled = False
                DateTimePicker1.Enabled = False
                DateTimePicker2.Enabled = False
                Button10.Enabled = False
                Label17.Enabled = False
                Label18.Enabled = False
                NumericUpDown8.Enabled = False

            End If

        End If
    End Sub

End Class
