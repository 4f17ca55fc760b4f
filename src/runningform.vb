Imports System.Diagnostics.Process
Imports Microsoft.Win32
Public Class runningform
    Public endtime As DateTime
    Public timeleft As TimeSpan
    Public warningtime As DateTime
    Public warningleft As TimeSpan
    Public warningmin As Integer
    ''' <summary>
    ''' Starts True so no warning can fire until a countdown arms it by setting it False.
    ''' </summary>
    Public warned As Boolean = True
    Friend WithEvents trayicon As System.Windows.Forms.NotifyIcon
    Friend WithEvents traymenu As System.Windows.Forms.ContextMenu
    Friend WithEvents trayopen As New MenuItem
    Friend WithEvents traypause As New MenuItem
    Friend WithEvents trayabout As New MenuItem

    Public firstload = True
    Public logoff As Integer = 0
    Public today As DateTime
    Public overtimecount As Integer
    Public onlinemode As Boolean = False
    Public isonline As Boolean = False
    Public firsttime As Boolean = True
    Public idlestart As DateTime
    Public idletime As TimeSpan
    Public idleseconds As Integer
    Public savetime As Integer = 0
    Public tleft As DateTime
    ''' <summary>
    ''' Counts processes by name without the .exe suffix. An empty array has an upper bound of -1,
    ''' giving 0, and any error also reports 0.
    ''' </summary>
    Public Function ProcessesRunning(ByVal ProcessName As String) As Integer
        Try
            Dim pList As Array = System.Diagnostics.Process.GetProcessesByName(ProcessName)
            ProcessesRunning = pList.GetUpperBound(0) + 1
        Catch
            ProcessesRunning = 0
        End Try
    End Function
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Time is persisted when the daily-quota countdown is running, or when browser-only mode is on
    ''' and a resume point was already written.
    ''' </summary>
    Private Sub runningform_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Timer2.Enabled = True And My.Settings.quotaon = 1 Then
            ' Only the hour and minute parts are stored, so seconds are dropped: 1:05:40 left
            ' resumes as 1 hour 5 minutes.
            My.Settings.shour = timeleft.Hours
            My.Settings.smin = timeleft.Minutes

            My.Settings.swmin = warningleft.Minutes

            My.Settings.swhour = warningleft.Hours


            My.Settings.resume1 = True


            My.Settings.Save()
        Else
            If My.Settings.onlinemode = True And My.Settings.enabled = True And My.Settings.resume1 = True Then


                My.Settings.shour = timeleft.Hours
                My.Settings.smin = timeleft.Minutes

                My.Settings.swmin = warningleft.Minutes

                My.Settings.swhour = warningleft.Hours

                My.Settings.resume1 = True

                My.Settings.Save()
            End If
        End If
        Timer3.Enabled = False
        Try


            ' SystemEvents are static, so these must mirror the AddHandler calls in Load; any left
            ' attached keep firing after the form is gone.
            RemoveHandler SystemEvents.SessionEnded, AddressOf shuttingdown.sesended
            RemoveHandler SystemEvents.SessionEnding, AddressOf shuttingdown.sesend
            RemoveHandler SystemEvents.PowerModeChanged, AddressOf suspend.suspending
            RemoveHandler SystemEvents.PowerModeChanged, AddressOf suspend.resuming
            ' The session switch handler is removed whatever the setting is now: it may have
            ' changed since Load added it, and removing one that was not added does nothing.
            RemoveHandler SystemEvents.SessionSwitch, AddressOf suspend.seslock

        Catch ex As Exception
            Return

        End Try

    End Sub

    Private Sub runningform_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This form is minimized, zero-opacity and hidden, so the tray icon is its only visible
        ' UI.
        Me.Hide()

        AddHandler SystemEvents.SessionEnding, AddressOf shuttingdown.sesend
        AddHandler SystemEvents.SessionEnded, AddressOf shuttingdown.sesended
            AddHandler SystemEvents.PowerModeChanged, AddressOf suspend.suspending
        AddHandler SystemEvents.PowerModeChanged, AddressOf suspend.resuming
        If My.Settings.disableautopause = False Then
            AddHandler SystemEvents.SessionSwitch, AddressOf suspend.seslock
        End If
        ' On first run the stored day is seeded with today, so the day-change reset below does not
        ' fire.
        If My.Settings.firstrun = True Then
            My.Settings.day = DateTime.Today
        End If
        today = DateTime.Today
        My.Settings.warned = False

        trayicon = New System.Windows.Forms.NotifyIcon(Me.components)
        traymenu = New System.Windows.Forms.ContextMenu()
        trayicon.Icon = My.Resources.lock
        trayicon.Text = "DravaNix"
        trayicon.Visible = True
        traymenu.MenuItems.AddRange(New MenuItem() {trayopen, trayabout, traypause})
        trayicon.ContextMenu = traymenu

        trayopen.Text = "View Control Panel"
        trayabout.Text = "About"
        traypause.Text = "Pause"
        If My.Settings.day = today And My.Settings.firstrun = False And My.Settings.overtime = True And My.Settings.enabled = True And My.Settings.quotaon = 1 Then
            quotaover.Show()
        End If
        ' And binds tighter than Or, so this reads as (before start, enabled, mode 3) or (after
        ' end, enabled, mode 3).
        If My.Settings.timewindowstart > Now() And My.Settings.enabled = True And My.Settings.quotaon = 3 Or My.Settings.timewindowend < Now() And My.Settings.enabled = True And My.Settings.quotaon = 3 Then
            quotaover.Label1.Text = "You have tried to access this account" & vbNewLine & _
            "outside the allotted time window." & vbNewLine & _
            "Please type the password, or you" & vbNewLine & _
            "will be logged out in 30 seconds."
            quotaover.Label4.Visible = True
            quotaover.Label3.Visible = True
            quotaover.Show()

        End If

        ' A new day clears the overtime flag and the resume point, so yesterday's leftover time is
        ' not reused.
        If Not My.Settings.day = today Then
            My.Settings.day = today
            My.Settings.overtime = False
            My.Settings.resume1 = False
        End If
        ' Timer3 polls every second from load until the form closes.
        Timer3.Interval = 1000
        Timer3.Enabled = True

    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        If Me.WindowState <> FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Minimized

        End If

        If My.Settings.quotaon = 2 Then
            traypause.Enabled = False
            timeleft = endtime - DateTime.Now
            warningleft = warningtime - DateTime.Now

            trayicon.Text = "DravaNix:  " & timeleft.Hours.ToString & " Hours, " _
                            & timeleft.Minutes.ToString & " Mins., " & timeleft.Seconds.ToString & " Secs. Remaining"
            If Form1.Visible = True Then
                Form1.Label13.Text = timeleft.Hours.ToString & " Hours, " & timeleft.Minutes.ToString & " Mins., " & timeleft.Seconds.ToString & " Secs. Remaining"
            End If
            ' Warned makes the warning show only once per countdown.
            If warningleft <= TimeSpan.Zero And warned = False Then
                warning.Label2.Text = warningmin
                warned = True
                warning.Show()
            End If
            If timeleft <= TimeSpan.Zero Then
                Timer2.Enabled = False
                ' Logoff codes: 0 runs "shutdown /l" to log off, 1 shuts down after a 10-second
                ' delay with a message, 2 runs bt.bat and keeps running, 3 runs the custom file.
                If logoff = 0 Then
                    Start("shutdown", "/l")
                ElseIf logoff = 1 Then
                    Start("shutdown", "-s -t 10 -c " & Chr(34) & "DravaNix Scheduled Shutdown" & Chr(34))
                End If
                ' Wait is True, so the UI thread is blocked until the batch file exits.
                Shell(Chr(34) & Application.StartupPath & "\bt7.bat" & Chr(34), AppWinStyle.Hide, True)
                Me.Close()
            End If
        Else
            If My.Settings.quotaon = 1 Then
                traypause.Enabled = True
                If My.Settings.onlinemode = True And My.Settings.onlineover = False Then
                    If ProcessesRunning("iexplore") >= 1 Or ProcessesRunning("chrome") >= 1 Or ProcessesRunning("opera") >= 1 Or ProcessesRunning("safari") >= 1 Or ProcessesRunning("firefox") >= 1 Then
                        isonline = True
                    ElseIf ProcessesRunning("iexplore") <= 0 And ProcessesRunning("chrome") <= 0 And ProcessesRunning("opera") <= 0 And ProcessesRunning("safari") <= 0 And ProcessesRunning("firefox") <= 0 Then
                        isonline = False
                    End If
                ElseIf My.Settings.onlinemode = True And My.Settings.onlineover = False Then
                    isonline = False
                End If

                If isonline = True And My.Settings.onlinemode = True And My.Settings.onlineover = False Then

                    ' Seconds spent with no browser open are added back to the end time once a
                    ' browser reappears, so idle time is not charged. For example, 90 idle seconds
                    ' push endtime 90 seconds later. Firsttime is set again so the next idle
                    ' stretch starts from a fresh timestamp.
                    endtime = endtime.AddSeconds(idleseconds)
                    idletime = TimeSpan.Zero
                    idleseconds = 0
                    firsttime = True
                    timeleft = endtime - DateTime.Now
                    warningleft = warningtime - DateTime.Now
                    trayicon.Text = "DravaNix:  " & timeleft.Hours.ToString & " Hours, " _
                            & timeleft.Minutes.ToString & " Mins., " & timeleft.Seconds.ToString & " Secs. Remaining"
                    If Form1.Visible = True Then
                        Form1.Label13.Text = timeleft.Hours.ToString & " Hours, " & timeleft.Minutes.ToString & " Mins., " & timeleft.Seconds.ToString & " Secs. Remaining"
                    End If
                    If warningleft <= TimeSpan.Zero And warned = False And My.Settings.warned = False Then
                        ' If the date rolled over while running, a full quota restarts from now:
                        ' hour1 1 and min1 30 give 90 minutes, with the warning due warningtime2
                        ' minutes before the end. A warningtime2 of 0 means no warning is armed.
                        If Not today = DateTime.Today Then
                            endtime = DateTime.Now.AddMinutes(My.Settings.min1 + My.Settings.hour1 * 60)
                            Timer2.Interval = 1000
                            Timer2.Enabled = True

                            If My.Settings.warningtime2 = 0 Then
                                warned = True
                            Else
                                warned = False
                                warningmin = My.Settings.warningtime2
                                warningtime = DateTime.Now.AddMinutes(My.Settings.min1 + My.Settings.hour1 * 60 - My.Settings.warningtime2)
                            End If
                            ' The new day's quota counts from today, and its warning is due later.
                            today = DateTime.Today
                        Else
                            warning.Label2.Text = warningmin
                            warned = True
                            My.Settings.warned = True
                            warning.Show()
                        End If
                    End If
                    If timeleft <= TimeSpan.Zero Then
                        If logoff = 0 Then
                            My.Settings.overtime = True
                            Timer2.Enabled = False
                            Start("shutdown", "/l")
                            Shell(Chr(34) & Application.StartupPath & "\bt7.bat" & Chr(34), AppWinStyle.Hide, True)
                            Me.Close()
                        ElseIf logoff = 1 Then
                            My.Settings.overtime = True
                            Timer2.Enabled = False
                            Start("shutdown", "-s -t 10 -c " & Chr(34) & "DravaNix Scheduled Shutdown" & Chr(34))
                            Shell(Chr(34) & Application.StartupPath & "\bt7.bat" & Chr(34), AppWinStyle.Hide, True)
                            Me.Close()
                        ElseIf logoff = 2 Then
                            ' Waits at most 5 seconds for the batch file. Online time then counts
                            ' as over, and polling slows to every 5 seconds.
                            Shell(Chr(34) & Application.StartupPath & "\bt.bat" & Chr(34), AppWinStyle.Hide, True, 5000)
                            My.Settings.onlineover = True
                            Timer2.Interval = 5000
                        End If
                        
                    End If
                    My.Settings.shour = timeleft.Hours
                    My.Settings.smin = timeleft.Minutes

                    My.Settings.swmin = warningleft.Minutes

                    My.Settings.swhour = warningleft.Hours

                    My.Settings.resume1 = True
                ElseIf My.Settings.onlinemode = True And isonline = False And My.Settings.onlineover = False Then
                    ' Marks when the idle stretch began and freezes the displayed remaining time
                    ' at that moment.
                    If firsttime = True Then
                        idlestart = DateTime.Now
                        firsttime = False
                        timeleft = endtime - DateTime.Now
                    End If
                    idletime = DateTime.Now - idlestart
                    idleseconds = idletime.TotalSeconds
                    ' NotifyIcon.Text throws above 63 characters. This longest form reaches about
                    ' 58, so keep the prefix short.
                    trayicon.Text = "Timeout: Not Active, " & timeleft.Hours.ToString & " Hours, " _
                            & timeleft.Minutes.ToString & " Mins., " & timeleft.Seconds.ToString & " Secs. Remaining"
                    If Form1.Visible = True Then
                        Form1.Label13.Text = "Browser Not Active, " & timeleft.Hours.ToString & " Hours, " & timeleft.Minutes.ToString & " Mins., " & timeleft.Seconds.ToString & " Secs. Remaining"
                    End If
                ElseIf My.Settings.onlineover = True And My.Settings.onlinemode = True Then
                    traypause.Enabled = False
                    Timer2.Interval = 5000
                    trayicon.Text = "Timeout: Online Limit Exceeded. Browsers Now Disabled"
                    If Form1.Visible = True Then
                        Form1.Label13.Text = "Online Limit Exceeded. Browsers Now Disabled"
                    End If
                    ' One batch run per tick if any listed browser is found. With the 5-second
                    ' interval, browsers are checked again every 5 seconds.
                    If ProcessesRunning("chrome") >= 1 Then
                        Shell(Chr(34) & Application.StartupPath & "\bt.bat" & Chr(34), AppWinStyle.Hide, True, 5000)
                    ElseIf ProcessesRunning("iexplore") >= 1 Then
                        Shell(Chr(34) & Application.StartupPath & "\bt.bat" & Chr(34), AppWinStyle.Hide, True, 5000)
                    ElseIf ProcessesRunning("safari") >= 1 Then
                        Shell(Chr(34) & Application.StartupPath & "\bt.bat" & Chr(34), AppWinStyle.Hide, True, 5000)
                    ElseIf ProcessesRunning("opera") >= 1 Then
                        Shell(Chr(34) & Application.StartupPath & "\bt.bat" & Chr(34), AppWinStyle.Hide, True, 5000)
                    ElseIf ProcessesRunning("firefox") >= 1 Then
                        Shell(Chr(34) & Application.StartupPath & "\bt.bat" & Chr(34), AppWinStyle.Hide, True, 5000)
                    End If
                ElseIf My.Settings.onlineover = False Then
                    timeleft = endtime - DateTime.Now
                    warningleft = warningtime - DateTime.Now
                    trayicon.Text = "DravaNix:  " & timeleft.Hours.ToString & " Hours, " _
                            & timeleft.Minutes.ToString & " Mins., " & timeleft.Seconds.ToString & " Secs. Remaining"
                    If Form1.Visible = True Then
                        Form1.Label13.Text = timeleft.Hours.ToString & " Hours, " & timeleft.Minutes.ToString & " Mins., " & timeleft.Seconds.ToString & " Secs. Remaining"
                    End If
                    If warningleft <= TimeSpan.Zero And warned = False And My.Settings.warned = False Then
                        If Not today = DateTime.Today Then
                            endtime = DateTime.Now.AddMinutes(My.Settings.min1 + My.Settings.hour1 * 60)
                            Timer2.Interval = 1000
                            Timer2.Enabled = True

                            If My.Settings.warningtime2 = 0 Then
                                warned = True
                            Else
                                warned = False
                                warningmin = My.Settings.warningtime2
                                warningtime = DateTime.Now.AddMinutes(My.Settings.min1 + My.Settings.hour1 * 60 - My.Settings.warningtime2)
                            End If
                            ' The new day's quota counts from today, and its warning is due later.
                            today = DateTime.Today
                        Else
                            warning.Label2.Text = warningmin
                            warned = True
                            My.Settings.warned = True
                            warning.Show()
                        End If
                    End If
                    If timeleft <= TimeSpan.Zero Then

                        Timer2.Enabled = False

                        My.Settings.overtime = True

                        If logoff = 0 Then
                            Start("shutdown", "/l")
                        ElseIf logoff = 1 Then
                            Start("shutdown", "-s -t 10 -c " & Chr(34) & "DravaNix Scheduled Shutdown" & Chr(34))
                        ElseIf logoff = 3 Then
                            ' Wait is False, so the custom file runs alongside and closing
                            ' continues immediately.
                            Shell(Chr(34) & My.Settings.customfile & Chr(34), AppWinStyle.NormalNoFocus, False)
                        End If
                        Shell(Chr(34) & Application.StartupPath & "\bt7.bat" & Chr(34), AppWinStyle.Hide, True)

                        Timer3.Enabled = False
                        Form1.oktoclose = True
                        Form1.Close()

                        Me.Close()
                    End If
                    My.Settings.shour = timeleft.Hours
                    My.Settings.smin = timeleft.Minutes

                    My.Settings.swmin = warningleft.Minutes

                    My.Settings.swhour = warningleft.Hours


                    My.Settings.resume1 = True
                End If
            ElseIf My.Settings.quotaon = 3 Then
                traypause.Enabled = False
                warningleft = warningtime - DateTime.Now

                If warningleft <= TimeSpan.Zero And warned = False Then
                    warning.Label2.Text = warningmin
                    warned = True
                    warning.Show()
                End If

                ' Minutes left until the window ends, ignoring seconds. With the end at 18:30 and
                ' now 17:45, this is 1110 - 1065 = 45.
                My.Settings.timewindowleft = ((My.Settings.timewindowend.Hour * 60) + (My.Settings.timewindowend.Minute)) - ((TimeOfDay.Hour * 60) + (TimeOfDay.Minute)) 'hour*60+min

                If My.Settings.timewindowleft <= 0 Then
                    Timer2.Enabled = False


                    Start("shutdown", "/l")
                End If

                ' Tleft is rebuilt each tick from DateTime.MinValue, so its Hour and Minute give
                ' the split. 45 becomes 0 hours 45 minutes; a window already ended shows 0.
                tleft = tleft.AddMinutes(Math.Max(My.Settings.timewindowleft, 0))

                trayicon.Text = "DravaNix: " & tleft.Hour.ToString & " Hours, " & tleft.Minute.ToString & " Mins. Remaining"
               
                If Form1.Visible = True Then
                    Form1.Label13.Text = tleft.Hour.ToString & " Hours, " & tleft.Minute.ToString & " Mins. Remaining"
                End If

                ' Assigning Nothing to a DateTime resets it to DateTime.MinValue, ready for the
                ' next tick.
                tleft = Nothing
            End If
        End If
        
        ' Settings are written only every 300 ticks: five minutes at a 1-second interval, 25
        ' minutes at the 5-second interval.
        savetime = savetime + 1

        If savetime >= 300 Then
            savetime = 0
            My.Settings.Save()

        End If
    End Sub

    Private Sub trayopen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trayopen.Click
        Form1.Show()
    End Sub

    Private Sub trayicon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trayicon.DoubleClick
        Form1.Show()
    End Sub

    Private Sub trayabout_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trayabout.Click
        AboutBox1.Show()
    End Sub

    ''' <summary>
    ''' Each tick advances the countdown shown while the over-quota dialog is open.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        overtimecount = overtimecount + 1

        Try
            quotaover.Label5.Text = (30 - overtimecount) & " Seconds Remaining"

        Catch ex As Exception

        End Try
        ' For the first 5 ticks the dialog shows a wait counter. At tick 5 Label3 is enabled and
        ' the counter hidden.
        If overtimecount < 5 Then
            quotaover.Label4.Text = "Please Wait: " & (5 - overtimecount)

        End If
        If Form1.Visible = True Then
            Form1.Label13.ForeColor = Color.Red
            Form1.Label13.Text = (30 - overtimecount) & " Seconds Remaining Until This User Is Logged Off."
        End If
        If overtimecount = 5 Then

            quotaover.Label3.Enabled = True
            quotaover.Label4.Visible = False
        End If
        ' Log off happens on the 31st tick, one past the displayed count reaching zero.
        If overtimecount > 30 Then
            Timer1.Enabled = False


            ' Oktoclose is set before Close on the dialog.
            quotaover.oktoclose = True
            quotaover.Close()
            Start("shutdown", "/l")

            Shell(Chr(34) & Application.StartupPath & "\bt7.bat" & Chr(34), AppWinStyle.Hide, True)
            Me.Close()
            Try
                quotaover.Close()


            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub traypause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles traypause.Click
        Form1.Show()
        If Form1.RadioButton4.Checked = True Then
            Form1.Button10_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick

        ' And binds tighter than Or, so either process triggers the batch file only while
        ' killtaskmgretc is True.
        If My.Settings.killtaskmgretc = True And ProcessesRunning("taskmgr") >= 1 Or ProcessesRunning("procexp") >= 1 And My.Settings.killtaskmgretc = True Then
            Shell(Chr(34) & Application.StartupPath & "\bt3.bat" & Chr(34), AppWinStyle.Hide, True, 5000)
        End If
        ' The helper is checked by process name on every Timer3 tick and started without waiting
        ' if absent.
        If ProcessesRunning("DravaNix Helper 2.2.1") <= 0 Then
            Try
                Shell(Chr(34) & Application.StartupPath & "\bt6.bat" & Chr(34), AppWinStyle.Hide, False)
            Catch ex As Exception
                ' Reached only if Shell throws. It waits for the configuration manager to exit,
                ' blocking the UI thread and all timers meanwhile.
                Shell(Chr(34) & Application.StartupPath & "\DravaNix Configuration Manager 2.2.1" & Chr(34), AppWinStyle.NormalFocus, True)
            End Try
        End If

    End Sub

End Class
