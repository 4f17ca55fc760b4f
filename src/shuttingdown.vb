''' <summary>
''' Session end: runningform attaches these to SystemEvents, so that a log off or shut down is not
''' refused by the forms' FormClosing and the time left is stored.
''' </summary>
Module shuttingdown

    Sub sesend(ByVal sender As Object, ByVal e As Microsoft.Win32.SessionEndingEventArgs)
        Form1.oktoclose = True
        pausescreen.oktoclose = True
        quotaover.oktoclose = True
    End Sub

    Sub sesended(ByVal sender As Object, ByVal e As Microsoft.Win32.SessionEndedEventArgs)
        ' runningform's FormClosing stores the time left.
        runningform.Close()
        My.Settings.Save()
    End Sub
End Module
