''' <summary>
''' Autopause: runningform attaches these to SystemEvents, so that a suspend or a locked session
''' pauses the daily quota's countdown and a resume or an unlock lets it go on.
''' </summary>
Module suspend

    Sub suspending(ByVal sender As Object, ByVal e As Microsoft.Win32.PowerModeChangedEventArgs)
        ' Only a running daily-quota countdown can be paused, as with the tray's Pause.
        If e.Mode = Microsoft.Win32.PowerModes.Suspend And runningform.Timer2.Enabled = True And My.Settings.quotaon = 1 Then
            runningform.traypause.PerformClick()
        End If
    End Sub

    Sub resuming(ByVal sender As Object, ByVal e As Microsoft.Win32.PowerModeChangedEventArgs)
        ' The pause screen is up only while a countdown is paused.
        If e.Mode = Microsoft.Win32.PowerModes.Resume And pausescreen.Visible = True Then
            pausescreen.resumetimer()
        End If
    End Sub

    Sub seslock(ByVal sender As Object, ByVal e As Microsoft.Win32.SessionSwitchEventArgs)
        If e.Reason = Microsoft.Win32.SessionSwitchReason.SessionLock Then
            suspending(sender, New Microsoft.Win32.PowerModeChangedEventArgs(Microsoft.Win32.PowerModes.Suspend))
        ElseIf e.Reason = Microsoft.Win32.SessionSwitchReason.SessionUnlock Then
            resuming(sender, New Microsoft.Win32.PowerModeChangedEventArgs(Microsoft.Win32.PowerModes.Resume))
        End If
    End Sub
End Module
