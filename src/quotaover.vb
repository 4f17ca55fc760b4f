''' <summary>
''' A password dialog that cancels every close until oktoclose is set. A matching password stops
''' runningform.Timer3, runs bt7.bat hidden, closes runningform, then copies one of two stored
''' setting groups into the current values, chosen by quotaon. After that it closes Form1 and
''' itself. Loading it restarts runningform.Timer1 at one-second ticks.
''' </summary>
Public Class quotaover
    Public oktoclose As Boolean = False
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'finish closing operations
        If passwordenter.passwordmatches(TextBox1.Text) Then
            runningform.Timer3.Enabled = False
            ' With Wait set to True and a timeout of -1, the call blocks until the batch file
            ' exits; the Chr(34) quotes keep a startup path with spaces intact.
            Shell(Chr(34) & Application.StartupPath & "\bt7.bat" & Chr(34), AppWinStyle.Hide, True, -1)
            runningform.Close()
            My.Settings.overtime = False
            ' A quotaon of 1 takes hour1, min1 and warningtime2, and 2 takes hour, min and
            ' warningtime; any other value leaves the s-values unchanged.
            If My.Settings.quotaon = 1 Then
                My.Settings.shour = My.Settings.hour1
                My.Settings.smin = My.Settings.min1
                My.Settings.swmin = My.Settings.warningtime2
                My.Settings.resume1 = False
            ElseIf My.Settings.quotaon = 2 Then
                My.Settings.shour = My.Settings.hour
                My.Settings.smin = My.Settings.min
                My.Settings.swmin = My.Settings.warningtime
                My.Settings.resume1 = False

            End If
            ' An exception from closing Form1 is swallowed, so the success message and this form's
            ' close still run.
            Try
                Form1.Close()

            Catch ex As Exception

            End Try

            oktoclose = True
            MsgBox("DravaNix has been shut down successfully.", MsgBoxStyle.Information)

            Me.Close()
            Exit Sub

        Else
            MsgBox("Incorrect Password")
            TextBox1.Text = ""
        End If


    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        oktoclose = True
        Me.Close()
    End Sub

    Private Sub quotaover_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If oktoclose = False Then
            e.Cancel = True
            MsgBox("Please enter the password.")
        End If
    End Sub

    Private Sub quotaover_Load(sender As Object, e As EventArgs) Handles Me.Load
        Label3.Enabled = False

        runningform.Timer1.Interval = 1000
        runningform.Timer1.Enabled = True
    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click
        Try
            Form1.Timer2.Enabled = False
            Form1.Show()
            oktoclose = True
            Me.Close()
        Catch ex As Exception

        End Try



    End Sub
End Class
