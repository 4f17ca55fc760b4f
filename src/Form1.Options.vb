Partial Public Class Form1
#Region "Timers/Messageboxes"
    ''' <summary>
    ''' Form1's own Timer2 drives a one-time start-up sequence; it is a different timer from
    ''' runningform.Timer2, which the countdown code uses. Each tick adds one to starting. The body
    ''' runs only on the second tick. It then disables this timer and resets starting to 0, so the
    ''' sequence runs once each time the timer is enabled.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        starting = starting + 1
        ' With starting at 0 when the timer is enabled, the first tick makes it 1 and is skipped.
        ' The second tick makes it 2 and passes this test.
        If starting > 1 Then
            ' Show the control panel
            Timer2.Enabled = False
            starting = 0

            runningform.Show()
            ' Reading the default AboutBox1 instance creates it if needed, and its constructor
            ' fills LabelVersion. The title therefore ends with "Version" and three version parts,
            ' even though the box is never shown here.
            Text = "DravaNix Control Panel  (" & AboutBox1.LabelVersion.Text & ")"
            Me.Icon = My.Resources.lock

            ' ShowDialog blocks until the password form closes, so its DialogResult and both text
            ' boxes are read only after the user has finished with it.
            If My.Settings.firstrun = True Then

                passwordenter.ShowDialog()
                ' Set their password, etc. for future use

                ' Differing entries are refused as a Cancel is.
                If passwordenter.DialogResult = DialogResult.OK And passwordenter.TextBox1.Text = passwordenter.TextBox2.Text Then
                    'code that handles the case where both entries are the same
                    My.Settings.password = passwordenter.hashpassword(passwordenter.TextBox1.Text)
                    ' firstrun is cleared only after two matching entries and OK. A cancel or a
                    ' mismatch leaves it True, so the password prompt appears again on the next
                    ' start.
                    My.Settings.newpass = False
                    My.Settings.firstrun = False

                    Dim answer As MsgBoxResult
                    ' MsgBox returns a MsgBoxResult, which is compared with vbYes, so only the Yes
                    ' button opens the help.
                    answer = MsgBox("Would you like to view the help documentation now?", MsgBoxStyle.YesNo)
                    If answer = vbYes Then
                        ' usesysbrowser chooses between the built-in helpupdateform browser and
                        ' OpenDocument, which hands the address to the system shell. Button8_Click
                        ' and Button9_Click make the same choice.
                        If My.Settings.usesysbrowser = False Then

                            helpupdateform.Show()
                            helpupdateform.Text = "DravaNix Help"
                            helpupdateform.WebBrowser1.Navigate("http://www.vendor.example/support/timeout/")
                            MsgBox("You can browse through this online help documentation to help you get the most out of DravaNix. You require a working Internet connection to view this documentation.", MsgBoxStyle.OkOnly)
                            ' Clearing TopMost on the control panel means it no longer stays above
                            ' the help window that was just opened.
                            TopMost = False
                        Else
                            TopMost = False
                            OpenDocument("http://www.vendor.example/support/timeout/")

                        End If
                    End If
                Else
                    ' A refused password removes the start-with-Windows entry under the same name
                    ' that CheckBox2 uses, sets newpass, minimizes, starts Timer1 and closes
                    ' runningform. The method does not return here, so the CheckBox1 and overtime
                    ' checks below still run.
                    MsgBox("You must enter a password to use DravaNix. The application will now close.", MsgBoxStyle.Critical)
                    RemoveCurrentKey("DravaNix")
                    My.Settings.newpass = True

                    ' Minimizing plus a one-second Timer1 is the same sequence used by the two
                    ' start-up branches below.
                    WindowState = FormWindowState.Minimized
                    Timer1.Interval = 1000
                    Timer1.Enabled = True
                    runningform.Close()
                End If
            End If

            ' Because And does not short-circuit, all three operands are evaluated. Calling
            ' Button4_Click directly starts the countdown exactly as the Apply button would,
            ' including its validation messages; if the input is rejected, runningform.Timer2
            ' stays off. firstload stays True on this branch and on the overtime branch, and is
            ' cleared only by the last branch.
            If CheckBox1.Checked = True And runningform.firstload = True And My.Settings.overtime = False Then
                Button4_Click(Me, EventArgs.Empty)
                WindowState = FormWindowState.Minimized
                Timer1.Interval = 1000
                Timer1.Enabled = True
            ElseIf My.Settings.overtime = True Then
                WindowState = FormWindowState.Minimized
                Timer1.Interval = 1000
                Timer1.Enabled = True
            Else
                runningform.firstload = False

            End If
            Me.Focus()
            ' Focus moves to TextBox1, the password entry box named in the tooltips, so typing can
            ' begin at once.
            TextBox1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' This follows the same browser choice as the first-run help. It also clears TopMost on both
    ''' forms and brings the help window forward after the modal message closes.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Display help documentation in a new window
        If My.Settings.usesysbrowser = False Then

            helpupdateform.Show()
            helpupdateform.Text = "DravaNix Help"
            helpupdateform.WebBrowser1.Navigate("http://www.vendor.example/support/timeout/")
            MsgBox("You can browse through this online help documentation to help you get the most out of DravaNix. You require a working Internet connection to view this documentation." & vbNewLine & "You can also use the 'Popup Help' feature to give you instant descriptions of the controls.", MsgBoxStyle.OkOnly)
            helpupdateform.TopMost = False
            TopMost = False
            helpupdateform.BringToFront()
        Else
            TopMost = False
            OpenDocument("http://www.vendor.example/support/timeout/")

        End If

    End Sub
    ''' <summary>
    ''' TopMost is cleared before either branch, so the control panel cannot cover the update page.
    ''' The built-in and system browsers are given the same fixed address.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' Check for updates
        TopMost = False
        If My.Settings.usesysbrowser = False Then

            ' Open the help/updates inbuilt browser
            helpupdateform.Show()
            helpupdateform.Text = "DravaNix Updates"
            helpupdateform.WebBrowser1.Navigate("http://www.vendor.example/timeout/updates/?major=2&minor=2&build=1&type=stable")
        Else

            OpenDocument("http://www.vendor.example/timeout/updates/?major=2&minor=2&build=1&type=stable")

        End If

    End Sub
#End Region

#Region "Radio/Checkboxes"


    ''' <summary>
    ''' Selecting quota mode sets quotaon to 1, enables the quota controls, Button7, Button10 and
    ''' Button12, and disables the session spin boxes and the window pickers. If online mode was
    ''' already checked, RadioButton5 is selected, which runs its handler and saves logoff 2, and
    ''' the custom-command option is disabled. When CheckBox3 is unchecked, RadioButton5 is left as
    ''' it was.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        ' Change to Quota mode

        If RadioButton4.Checked = True Then
            GroupBox4.Enabled = True
            GroupBox5.Enabled = True
            Button7.Enabled = True
            Button2.Enabled = True
            Button4.Enabled = True
            Button10.Enabled = True
            Button12.Enabled = True
            Button5.Enabled = True
            CheckBox2.Enabled = True
            GroupBox1.Enabled = True
            ' quotaon 1 selects the first of the stop messages in Button5_Click.
            My.Settings.quotaon = 1
            Label6.Enabled = False
            GroupBox2.Enabled = False
            Label5.Enabled = False
            Label7.Enabled = False
            RadioButton2.Enabled = True
            RadioButton7.Enabled = True
            Label8.Enabled = False
            NumericUpDown1.Enabled = False
            NumericUpDown2.Enabled = False
            NumericUpDown3.Enabled = False
            Label9.Enabled = True
            Label4.Enabled = True
            NumericUpDown4.Enabled = True
            CheckBox3.Enabled = True
            If CheckBox3.Checked = True Then

                RadioButton5.Checked = True
                RadioButton5.Enabled = True
                RadioButton7.Enabled = False
            End If
            Label15.Enabled = False
            Label16.Enabled = False
            DateTimePicker1.Enabled = False
            DateTimePicker2.Enabled = False
            Label17.Enabled = False
            Label18.Enabled = False
            NumericUpDown8.Enabled = False
        End If
    End Sub

#End Region

#Region "Move Form"

    ''' <summary>
    ''' Dragging stores the offset from the cursor to the form's top-left corner, both in screen
    ''' coordinates. For example, Top 100 with cursor Y 130 gives mouseTop -30; moving the cursor to
    ''' Y 200 later puts Top at 170.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        Cursor = Cursors.NoMove2D
        mouseTop = Top - Cursor.Position.Y
        mouseLeft = Left - Cursor.Position.X
        moveFrm = True
    End Sub

    ''' <summary>
    ''' This moves the form only between MouseDown and MouseUp, while moveFrm is True, keeping the
    ''' stored offset constant so the form does not jump to the cursor.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If moveFrm = True Then
            posTop = Cursor.Position.Y
            posLeft = Cursor.Position.X
            Top = mouseTop + posTop
            Left = mouseLeft + posLeft
        End If
    End Sub

    ''' <summary>
    ''' Clearing moveFrm ends the drag, and the cursor shape set on MouseDown is restored.
    ''' </summary>
    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        Cursor = Cursors.Default
        moveFrm = False

    End Sub

    ''' <summary>
    ''' Label12 shares moveFrm, mouseTop and mouseLeft with the PictureBox1 and PictureBox5
    ''' handlers, so any of the three can start a drag and the same logic moves the form.
    ''' </summary>
    Private Sub Label12_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label12.MouseDown
        Cursor = Cursors.NoMove2D
        mouseTop = Top - Cursor.Position.Y
        mouseLeft = Left - Cursor.Position.X
        moveFrm = True
    End Sub

    Private Sub Label12_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label12.MouseMove
        If moveFrm = True Then
            posTop = Cursor.Position.Y
            posLeft = Cursor.Position.X
            Top = mouseTop + posTop
            Left = mouseLeft + posLeft
        End If
    End Sub

    Private Sub Label12_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label12.MouseUp
        Cursor = Cursors.Default
        moveFrm = False
    End Sub
    ''' <summary>
    ''' This is the same drag pattern on PictureBox5, using the shared fields.
    ''' </summary>
    Private Sub PictureBox5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox5.MouseDown
        Cursor = Cursors.NoMove2D
        mouseTop = Top - Cursor.Position.Y
        mouseLeft = Left - Cursor.Position.X
        moveFrm = True
    End Sub

    Private Sub PictureBox5_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox5.MouseMove
        If moveFrm = True Then
            posTop = Cursor.Position.Y
            posLeft = Cursor.Position.X
            Top = mouseTop + posTop
            Left = mouseLeft + posLeft
        End If
    End Sub

    Private Sub PictureBox5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox5.MouseUp
        Cursor = Cursors.Default
        moveFrm = False
    End Sub

#End Region

#Region "Controls"
    ''' <summary>
    ''' Pausing works only while runningform.Timer2 is running. It prefixes the status label, stops
    ''' the timer, resets the tray text, shows pausescreen and hides the control panel. While
    ''' pausescreen is visible in quota mode, Button4_Click keeps Button7 and CheckBox2 disabled.
    ''' </summary>
    Public Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Pause, and minimize on click


        If runningform.Timer2.Enabled = False Then
            MsgBox("The timer is not running, and cannot be paused.", MsgBoxStyle.Exclamation)
        Else
            Label13.Text = "Paused With  " & Label13.Text
            runningform.Timer2.Enabled = False


            runningform.trayicon.Text = "DravaNix"
            pausescreen.Show()
            Me.Hide()
        End If


    End Sub
    ''' <summary>
    ''' Online mode turns on only when quota mode is also selected. Any other combination takes the
    ''' else branch, even with the box checked. Online mode and the custom command are mutually
    ''' exclusive here: one's radio button is enabled while the other's is disabled.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        ' Set up online monitoring

        If CheckBox3.Checked = True And RadioButton4.Checked = True Then
            runningform.onlinemode = True
            My.Settings.onlinemode = True
            RadioButton5.Enabled = True
            RadioButton5.Checked = True
            RadioButton7.Enabled = False
        Else
            runningform.onlinemode = False
            My.Settings.onlinemode = False
            RadioButton7.Enabled = True
            ' If the browser-close action was selected, this falls back to RadioButton1 before
            ' RadioButton5 is disabled. RadioButton1's handler then saves logoff 0, so no disabled
            ' action stays selected.
            If RadioButton5.Checked = True Then
                RadioButton1.Checked = True
            End If
            RadioButton5.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' mintime is saved on every change. Button4_Click and Button7_Click compare the minute spin
    ''' box against it, but only when the hour box is 0, so any nonzero hour passes.
    ''' </summary>
    Private Sub NumericUpDown7_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown7.ValueChanged

        My.Settings.mintime = NumericUpDown7.Value
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' The logoff code comes from four handlers: RadioButton1 gives 0, RadioButton2 gives 1, this
    ''' one gives 2, and RadioButton7 gives 3. Each writes runningform.logoff and the saved setting
    ''' together.
    ''' </summary>
    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        ' Set close browser as logoff action
        If RadioButton5.Checked = True Then
            runningform.logoff = 2
            My.Settings.logoff = 2
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Checking the box attaches a tooltip to each listed control; unchecking calls RemoveAll,
    ''' which clears every tooltip on ToolTip1. The tooltips flag is written without a Save call
    ''' here, so it is stored when some other handler next calls My.Settings.Save.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        ' Show tooltips
        If CheckBox4.Checked = True Then
            My.Settings.tooltips = True
            ToolTip1.SetToolTip(Me.CheckBox2, "When this is selected, Timeout will startup automatically when this user logs in." & vbCr & "The recommended setting is: Checked")
            ToolTip1.SetToolTip(Me.Button9, "Click this button to check for updates to Timeout from Lantetia's website." & vbCr & "It is recommended to check for updates at least once a month.")
            ToolTip1.SetToolTip(Me.Button2, "Click this button to change the administrator password used in Timeout.")


            ToolTip1.SetToolTip(Me.Button10, "Clicking this button will pause the countdown timer, and will display a splash screen." & vbCr & "Click anywhere on the spash screen to resume normal operation.")
            ToolTip1.SetToolTip(Me.Button7, "Clicking this button will reset the daily quota to what is currently present in the interface." & vbCr & "It will also automatically start the timer if it was not running.")
            ToolTip1.SetToolTip(Me.Button5, "Click this button to stop the timer immediately.")
            ToolTip1.SetToolTip(Me.Button4, "Clicking this button will start the timer from the time settings entered into the interface," & vbCr & "or continue the timer if it was stopped.")
            ToolTip1.SetToolTip(Me.Button3, "Clicking this button when it says 'Apply and Close' will close the application." & vbCr & "Clicking when it says 'Apply and Hide' will hide the control panel, but keep Timeout running in the system tray so it can function.")
            ToolTip1.SetToolTip(Me.Button1, "Click this button to unlock the control panel for unrestricted access.")


            ToolTip1.SetToolTip(Me.CheckBox1, "When this is selected, Timeout will run, and allow you to modify its settings." & vbCr & "When it is deselected, Timeout will not run, and will stop itself if already running.")

            ToolTip1.SetToolTip(Me.TextBox1, "Enter the administrator password here.")


            ToolTip1.SetToolTip(Me.Button8, "Clicking this button will open a new window showing help documentation from Lantetia's website.")
            ToolTip1.SetToolTip(Me.Button6, "Clicking this button will display extra information about this version of Timeout.")
            ToolTip1.SetToolTip(Me.Label3, "This application is Copyrighted to Lantetia Canada, and its founder, Alex Example.")
            ToolTip1.SetToolTip(Me.CheckBox4, "When selected, popups such as this one will appear with hints to different controls." & vbCr & "When deselected, the popups will not appear.")


            ToolTip1.SetToolTip(Me.GroupBox1, "The action that is selected will be taken when the timer expires.")
            ToolTip1.SetToolTip(Me.RadioButton1, "The active user will be logged off from their account.")
            ToolTip1.SetToolTip(Me.RadioButton2, "The entire computer will be shut down.")

            ToolTip1.SetToolTip(Me.RadioButton5, "All running web browsers will be terminated," & vbCr & "and they will not be able to operate again until Timeout allows them to.")


            ToolTip1.SetToolTip(Me.GroupBox7, "The lowest time (in minutes) that you can set the timer for." & vbCr & "This prevents the timer from being accidentaly set for too short of a time.")
            ToolTip1.SetToolTip(Me.NumericUpDown7, "The lowest time (in minutes) that you can set the timer for." & vbCr & "This prevents the timer from being accidentaly set for too short of a time.")
            ToolTip1.SetToolTip(Me.GroupBox6, "The time that is remaining, and/or the status of Timeout.")
            ToolTip1.SetToolTip(Me.Label13, "The time that is remaining, and/or the status of Timeout.")

            ToolTip1.SetToolTip(Me.GroupBox3, "The settings pertaining to the session mode of Timeout." & vbCr & "This mode sets the maximum amount of time that one perticular session for this user can be.")
            ToolTip1.SetToolTip(Me.GroupBox4, "The settings pertaining to the daily quota mode of Timeout." & vbCr & "This mode sets the cumulative maximum amount of time that this user can spend on the computer in one day.")
            ToolTip1.SetToolTip(Me.RadioButton3, "Enable the session mode of Timeout.")
            ToolTip1.SetToolTip(Me.RadioButton4, "Enable the daily quota mode of Timeout.")


            ToolTip1.SetToolTip(Me.CheckBox3, "Online Mode:" & vbCr & "When selected, Timeout will only count the time that a web browser is active, rather than the time that the user is logged in.")
            ToolTip1.SetToolTip(Me.GroupBox10, "The settings pertaining to the time window mode of Timeout." & vbCr & "This mode allows access to this account only between the hours set below.")
            ToolTip1.SetToolTip(Me.RadioButton6, "Enable the time window mode of Timeout.")

            ToolTip1.SetToolTip(Me.Label15, "The start of the time window. Change the time with the mouse," & vbCr & "with the arrow keys on the keyboard, or type the time.")
            ToolTip1.SetToolTip(Me.DateTimePicker1, "The start of the time window. Change the time with the mouse," & vbCr & "with the arrow keys on the keyboard, or type the time.")
            ToolTip1.SetToolTip(Me.Label16, "The end of the time window. Change the time with the mouse," & vbCr & "with the arrow keys on the keyboard, or type the time.")
            ToolTip1.SetToolTip(Me.DateTimePicker2, "The end of the time window. Change the time with the mouse," & vbCr & "with the arrow keys on the keyboard, or type the time.")

            ToolTip1.SetToolTip(Me.Button11, "Clicking this button will open a new window that allows you to choose if" & vbCr & "Timeout is to kill all instances of Task Manager and Process Explorer that it finds.")


            ToolTip1.SetToolTip(Me.Button12, "This allows you to select a file to execute/open when the timer ends." & vbCr & "This file will only be opened if 'Custom Command...' is selected.")
            ToolTip1.SetToolTip(Me.RadioButton7, "Runs a custom command/file when the time expires.")
            ToolTip1.SetToolTip(Me.CheckBox5, "When checked, Timeout will not automatically pause when the computer is locked.")
            ToolTip1.SetToolTip(Me.CheckBox6, "When checked, Timeout will use the system default web browser instead of its" & vbCr & "built in one. This is recommended unless you have problems.")
        Else
            My.Settings.tooltips = False
            Me.ToolTip1.RemoveAll()
        End If

    End Sub

    ''' <summary>
    ''' Clicking anywhere in the group selects time-window mode, which runs RadioButton6's setup.
    ''' </summary>
    Private Sub GroupBox10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox10.Click
        ' Select Time Window Mode when group is clicked
        RadioButton6.Checked = True
    End Sub

    ''' <summary>
    ''' Window mode sets quotaon to 3 and disables the shutdown, browser-close and custom actions.
    ''' It forces RadioButton1, whose handler saves logoff 0, then enables only the pickers and the
    ''' warning box. The Button5_Click re-enable path keeps the same logoff 0 rule.
    ''' </summary>
    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged
        ' Change to Time Window mode
        If RadioButton6.Checked = True Then

            My.Settings.quotaon = 3
            Label6.Enabled = False
            GroupBox2.Enabled = False
            Label5.Enabled = False
            Button10.Enabled = False


            Label7.Enabled = False
            Label8.Enabled = False
            NumericUpDown1.Enabled = False
            NumericUpDown2.Enabled = False

            RadioButton7.Enabled = False
            NumericUpDown3.Enabled = False
            Button12.Enabled = False
            RadioButton2.Enabled = False
            RadioButton5.Enabled = False
            RadioButton1.Checked = True
            GroupBox5.Enabled = False
            Button7.Enabled = False
            Label9.Enabled = False
            CheckBox3.Enabled = False
            Label4.Enabled = False
            NumericUpDown4.Enabled = False
            GroupBox7.Enabled = False
            Label15.Enabled = True
            Label16.Enabled = True
            DateTimePicker1.Enabled = True
            DateTimePicker2.Enabled = True
            Label17.Enabled = True
            Label18.Enabled = True
            NumericUpDown8.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Each picker change is written to My.Settings at once, without Save. Button4_Click compares
    ''' the saved window with Now when deciding whether the window applies.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        ' Change Time Window Start
        My.Settings.timewindowstart = DateTimePicker1.Value
    End Sub

    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        ' Change Time Window End
        My.Settings.timewindowend = DateTimePicker2.Value
    End Sub


    ''' <summary>
    ''' Show opens the security form without a modal dialog, so the control panel stays usable while
    ''' it is open.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Change Security Setttings
        securitysettings.Show()
    End Sub


    ''' <summary>
    ''' Multiselect is on, but only FileName is read, and it holds the first selected file. A
    ''' cancelled dialog leaves the file chosen before.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Choose a custom command
        Dim ofile As New OpenFileDialog
        ofile.Filter = "Batch Files (*.bat)|*.bat|Programs (*.exe)|*.exe|All Files (*.*)|*.*"
        ofile.Title = "Select Custom Command"
        ofile.Multiselect = True
        ' A cancelled dialog keeps the file chosen before.
        If ofile.ShowDialog(Me) = DialogResult.OK Then
            My.Settings.customfile = ofile.FileName
        End If

    End Sub

    ''' <summary>
    ''' Choosing the custom command when no file is stored runs the file picker synchronously
    ''' through Button12_Click. If still no file is chosen, RadioButton1 is checked, which saves
    ''' logoff 0, and the handler exits before logoff 3 can be written.
    ''' </summary>
    Private Sub RadioButton7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton7.CheckedChanged
        If RadioButton7.Checked = True Then
            If My.Settings.customfile = "" Then
                MsgBox("You must select a file to execute when the time is up.")
                Button12_Click(Me, EventArgs.Empty)
                If My.Settings.customfile = "" Then
                    MsgBox("You must select a valid file for this feature to work. Defaulting to the Log Off action.")
                    RadioButton1.Checked = True
                    Exit Sub
                End If
            End If
            ' Button12 stays enabled, so the file can be changed later. Logoff 3 is saved at once,
            ' like the other action codes.
            Button12.Enabled = True
            runningform.logoff = 3
            My.Settings.logoff = 3
            My.Settings.Save()
        End If

    End Sub

    ''' <summary>
    ''' The checked state is copied into disableautopause without a Save call here.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        ' Disable the autopause
        If CheckBox5.Checked = True Then
            My.Settings.disableautopause = True

        Else
            My.Settings.disableautopause = False

        End If
    End Sub
    ''' <summary>
    ''' Process.Start hands the name to the shell, which opens it with its associated program, such
    ''' as the default browser for a web address. Any exception is shown in a message and turned
    ''' into False. The callers shown here ignore the return value.
    ''' </summary>
    Function OpenDocument(ByVal DocName As String) As Boolean
        Try
            System.Diagnostics.Process.Start(DocName)
            Return True
        Catch ex As Exception
            MsgBox("The system browser could not be opened: " & ex.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' This setting is saved at once. The first-run help and the Button8 and Button9 handlers read
    ''' it to choose between the system browser and helpupdateform.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        'Use sys browser for defaults
        If CheckBox6.Checked = True Then
            My.Settings.usesysbrowser = True
            My.Settings.Save()
        Else
            My.Settings.usesysbrowser = False
            My.Settings.Save()

        End If
    End Sub


    ''' <summary>
    ''' This only minimizes the control panel; the countdown timer and its settings are left
    ''' unchanged.
    ''' </summary>
    Private Sub PictureBox6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox6.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub
#End Region
End Class
