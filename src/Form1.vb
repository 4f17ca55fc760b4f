' Acts as the control panel for the session timeout: on load it starts runningform, copies stored
' My.Settings values into the controls, locks most controls, and can hide itself at startup.
' Button3 writes the edited values back to My.Settings, but only while runningform's Timer1 is not
' running. The form can close only after Button3 sets oktoclose, because FormClosing cancels every
' close attempt until then. AddCurrentKey and RemoveCurrentKey manage a per-user Run entry in the
' registry, and on failure they reset CheckBox2 to the state it had before.
Imports Microsoft.Win32
Partial Public Class Form1
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox

    Public starting As Integer
    ''' <summary>
    ''' Load resets this to False, so every close is refused again until Button3 sets it just before
    ''' calling Me.Close.
    ''' </summary>
    Public oktoclose As Boolean 'set only when user presses Apply and Hide. Allows the form to close during the Closing event.
    Public countdownmin As Integer 'minutes of the countdown that Run Immediately and Reset Quota start
    Private mouseTop, mouseLeft, posTop, posLeft As Integer 'where the title strip drag started
    Private moveFrm As Boolean

    ''' <summary>
    ''' Saves the panel's values by one of three paths, chosen by which of runningform's timers is
    ''' running: full shutdown and save, save only, or refusal with a password prompt.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click 'Apply and Hide / OK
        ' Each mode reads its own pair of spinners: RadioButton4 uses NumericUpDown5 and
        ' NumericUpDown6, and RadioButton3 uses NumericUpDown1 and NumericUpDown3. For example,
        ' RadioButton4 with 0 and 0 and CheckBox1 checked shows the warning and unchecks CheckBox1
        ' before anything is saved.
        If (Me.RadioButton4.Checked = True And Me.NumericUpDown5.Value = 0 And Me.NumericUpDown6.Value = 0 And Me.CheckBox1.Checked = True) Or (Me.RadioButton3.Checked = True And Me.NumericUpDown1.Value = 0 And Me.NumericUpDown3.Value = 0 And Me.CheckBox1.Checked = True) Then
            MsgBox("Timeout is enabled, but there is no time set for the mode that is selected. Timeout will be disabled before shutdown.") 'Checks that Timeout is enabled, but there is no time set for the mode that is selected
            Me.CheckBox1.Checked = False
        End If

        ' When both runningform timers are stopped, runningform is closed and this form hidden,
        ' then the batch file runs, and only after that are the settings written.
        If runningform.Timer2.Enabled <> True And runningform.Timer1.Enabled <> True Then 'If neither timer is running, then set the new final settings before closing.
            runningform.Close()
            Me.Hide()
            ' Chr(34) quotes the path so spaces in StartupPath survive, and the True wait flag
            ' blocks until the batch process exits, so Sleep(3000) starts only after it returns.
            Shell(Chr(34) & Application.StartupPath & "\bt7.bat" & Chr(34), AppWinStyle.Hide, True)
            Sleep(3000)
            My.Settings.min = Me.NumericUpDown1.Value
            My.Settings.hour = Me.NumericUpDown3.Value
            My.Settings.warningtime = Me.NumericUpDown2.Value
            My.Settings.warningtime2 = Me.NumericUpDown4.Value
            My.Settings.min1 = Me.NumericUpDown5.Value
            My.Settings.hour1 = Me.NumericUpDown6.Value
            ' Only RadioButton1 writes logoff here, so choosing any other logoff button leaves the
            ' stored logoff value unchanged.
            If Me.RadioButton1.Checked = True Then
                My.Settings.logoff = 0
            End If
            ' Only the automatic setting follows CheckBox2 here; the registry Run entry is not
            ' touched by this method.
            If Me.CheckBox2.Checked = True Then
                My.Settings.automatic = True
            Else
                My.Settings.automatic = False
            End If
            My.Settings.Save()
            ' Must be set before Me.Close, or Form1_FormClosing cancels the close.
            oktoclose = True
            Me.Close()
        Else
            ' While runningform.Timer1 runs, nothing is saved and the form stays open; only the
            ' message appears.
            If runningform.Timer1.Enabled = True Then
                MsgBox("Enter the password to stop this session from automatically terminating.", MsgBoxStyle.Exclamation)
            Else
                My.Settings.min = Me.NumericUpDown1.Value
                My.Settings.hour = Me.NumericUpDown3.Value
                My.Settings.warningtime = Me.NumericUpDown2.Value
                My.Settings.warningtime2 = Me.NumericUpDown4.Value
                My.Settings.min1 = Me.NumericUpDown5.Value
                My.Settings.hour1 = Me.NumericUpDown6.Value
                If Me.RadioButton1.Checked = True Then
                    My.Settings.logoff = 0
                End If
                If Me.CheckBox2.Checked = True Then
                    My.Settings.automatic = True
                Else
                    My.Settings.automatic = False
                End If
                My.Settings.Save()
                oktoclose = True
                Me.Close()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Writes name = path under the current user's Run key. Any failure, including a missing key
    ''' that leaves Key as Nothing, shows the message and unchecks CheckBox2, reverting the
    ''' autostart choice.
    ''' </summary>
    Private Sub AddCurrentKey(ByVal name As String, ByVal path As String)
        Try
            Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey(
              "Software\Microsoft\Windows\CurrentVersion\Run", True)
            Key.SetValue(name, path)
            Key.Close()
        Catch ex As Exception
            MsgBox("This user does not have access to change their personal settings in the Registry. Timeout cannot be set to startup automatically until this permissions problem is resolved.")
            Me.CheckBox2.Checked = False
        End Try
    End Sub
    ''' <summary>
    ''' The False argument makes a missing value a no-op rather than an error. Any other failure
    ''' re-checks CheckBox2, so the box keeps showing that autostart is still set.
    ''' </summary>
    Private Sub RemoveCurrentKey(ByVal name As String)
        Try
            Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey(
               "Software\Microsoft\Windows\CurrentVersion\Run", True)
            Key.DeleteValue(name, False)
            Key.Close()
        Catch ex As Exception
            MsgBox("This user does not have access to change their personal settings in the Registry. Timeout cannot unset itself from starting up automatically until this permissions problem is resolved.")
            Me.CheckBox2.Checked = True
        End Try
    End Sub
    ''' <summary>
    ''' Every close attempt, including the title bar's close button, is cancelled until oktoclose is
    ''' True.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If oktoclose = False Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Reads the stored settings into the controls and then disables most of them, so the panel
    ''' opens showing values it does not yet let the user edit.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load 'this sub initializes the settings on first load, based on what's in the My.Settings... file.

        runningform.Show() 'start the timeout control timers running at the very start of this program
        Me.Icon = My.Resources.lock
        ' The version text is read from AboutBox1's label, so the caption matches whatever that
        ' label holds.
        Me.Label12.Text = "DravaNix Control Panel" + "  " + "(" + AboutBox1.LabelVersion.Text + ")"

        'If timeout is enabled on its first load and not over the time limit, the form/app is hidden from the taskbar.
        Try
            ' The form is hidden only when all three hold: runningform's first load, timeout
            ' enabled, and not over time. Any exception here is swallowed so that loading
            ' continues.
            If runningform.firstload = True And My.Settings.enabled = True And My.Settings.overtime = False Then
                ' ShowInTaskbar recreates the window: set before it is hidden, as Mono hangs otherwise.
                Me.ShowInTaskbar = False
                Me.WindowState = FormWindowState.Minimized
                Me.Visible = False
            End If
        Catch ex As Exception
        End Try

        Me.oktoclose = False
        Me.Text = "DravaNix Control Panel" + "  " + "(" + AboutBox1.LabelVersion.Text + ")"
        'Checks the mode of operation in use
        If My.Settings.quotaon = 1 Then
            Me.RadioButton4.Checked = True
        ElseIf My.Settings.quotaon = 2 Then
            Me.RadioButton3.Checked = True
        ElseIf My.Settings.quotaon = 3 Then
            Me.RadioButton6.Checked = True
        End If
        'setting all the numeric up/downs to their value for when they were last used when timeout was launched, after a restart.
        Me.NumericUpDown1.Value = My.Settings.min
        Me.NumericUpDown3.Value = My.Settings.hour
        Me.NumericUpDown2.Value = My.Settings.warningtime
        Me.NumericUpDown4.Value = My.Settings.warningtime2
        Me.NumericUpDown5.Value = My.Settings.min1
        Me.NumericUpDown6.Value = My.Settings.hour1
        Me.NumericUpDown7.Value = My.Settings.mintime
        Me.NumericUpDown8.Value = My.Settings.timewindowwarning
        ' When online mode is off, RadioButton5 is disabled rather than CheckBox3 being unchecked.
        If My.Settings.onlinemode = True Then
            Me.CheckBox3.Checked = True
        ElseIf My.Settings.onlinemode = False Then
            Me.RadioButton5.Enabled = False
        End If
        'set logoff method, based on when last there.
        If My.Settings.logoff = 0 Then
            Me.RadioButton1.Checked = True
        ElseIf My.Settings.logoff = 1 Then
            Me.RadioButton2.Checked = True
        ElseIf My.Settings.logoff = 2 Then
            If My.Settings.quotaon = 1 Then
                Me.RadioButton5.Checked = True
            Else
                Me.RadioButton1.Checked = True
            End If
        ElseIf My.Settings.logoff = 3 Then
            Me.RadioButton7.Checked = True
        End If
        'set the Automatically start checkbox according to the setting
        If My.Settings.automatic = True Then
            Me.CheckBox2.Checked = True
        End If

        ' From here on, controls are switched off, and none of them is re-enabled later in this
        ' method.
        Me.Label6.Enabled = False
        Me.GroupBox2.Enabled = False
        Me.GroupBox6.Enabled = False
        Me.Label5.Enabled = False
        If My.Settings.disableautopause = True Then 'sets the menu item switch on or off for disabling automatic pausing when timeout is disabled.
            Me.CheckBox5.Checked = True
        End If
        Me.Label7.Enabled = False
        Me.CheckBox6.Enabled = False
        Me.Label8.Enabled = False
        Me.Button11.Enabled = False
        Me.Button2.Enabled = False
        Me.Button4.Enabled = False
        Me.Button5.Enabled = False
        Me.GroupBox7.Enabled = False
        Me.NumericUpDown7.Enabled = False
        Me.Label14.Enabled = False
        Me.Button7.Enabled = False
        Me.Button8.Enabled = False
        Me.CheckBox5.Enabled = False
        Me.Button9.Enabled = False
        Me.RadioButton1.Enabled = False
        Me.RadioButton2.Enabled = False
        Me.RadioButton3.Enabled = False
        Me.RadioButton4.Enabled = False
        Me.RadioButton7.Enabled = False
        Me.Button12.Enabled = False
        Me.GroupBox1.Enabled = False
        Me.GroupBox3.Enabled = False
        Me.GroupBox4.Enabled = False
        Me.GroupBox5.Enabled = False
        Me.GroupBox10.Enabled = False
        Me.RadioButton6.Enabled = False

        ' On first run, the window defaults to today's date joined with 8 AM and 10 PM as text,
        ' which becomes the value stored in the settings. Nothing in this method clears firstrun.
        If My.Settings.firstrun = True Then
            My.Settings.timewindowstart = DateTime.Now.Date() & " " & #8:00:00 AM#
            My.Settings.timewindowend = DateTime.Now.Date() & " " & #10:00:00 PM#
        End If
        Me.DateTimePicker1.Value = My.Settings.timewindowstart
        Me.DateTimePicker2.Value = My.Settings.timewindowend
        If My.Settings.tooltips = True Then
            Me.CheckBox4.Checked = True
        End If

        Me.NumericUpDown1.Enabled = False
        Me.NumericUpDown2.Enabled = False
        Me.NumericUpDown3.Enabled = False
        Me.CheckBox1.Enabled = False
        Me.CheckBox2.Enabled = False
        ' A disabled timeout also disables Button10.
        If My.Settings.enabled = True Then
            Me.CheckBox1.Checked = True
        ElseIf My.Settings.enabled = False Then
            Me.CheckBox1.Checked = False
            Me.Button10.Enabled = False
        End If

        ' Button10 is also disabled in RadioButton3 or RadioButton6 mode, so it can stay enabled
        ' only when timeout is enabled and RadioButton4 or no mode is checked.
        If Me.RadioButton3.Checked = True Or Me.RadioButton6.Checked = True Then
            Me.Button10.Enabled = False
        End If

        ' Starts this form's Timer2 ticking each second once loading reaches this point.
        Me.Timer2.Interval = 1000
        Me.Timer2.Enabled = True

        Try
            ' Button3's caption changes only while runningform's Timer2 runs; an error reading it
            ' is ignored.
            If runningform.Timer2.Enabled = True Then
                Me.Button3.Text = "Apply and Hide"
            End If
        Catch ex As Exception
        End Try

        Dim majorVersion As Integer = Environment.OSVersion.Version.Major

        ' Only version 6 is inspected: 6.1 keeps balloon tips, and any other 6.x turns them off.
        ' Other major versions are left to the registry check below.
        If majorVersion = 6 Then
            Dim minorVersion As Integer = Environment.OSVersion.Version.Minor

            If minorVersion <> 1 Then 'Windows 7 can work with balloon style tooltips
                ToolTip1.IsBalloon = False
            End If
        End If

        ' If Explorer's EnableBalloonTips value is not 1, balloons are turned off. If the key
        ' cannot be opened, regKey is Nothing, the resulting exception is swallowed, and IsBalloon
        ' keeps its previous value.
        Try
            Dim regKey As RegistryKey
            regKey = Registry.CurrentUser.OpenSubKey _
            ("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced")
            If regKey.GetValue("EnableBalloonTips") <> 1 Then
                ToolTip1.IsBalloon = False
            End If
            regKey.Close()
        Catch ex As Exception
        End Try


    End Sub
End Class
