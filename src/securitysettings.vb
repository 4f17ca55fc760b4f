''' <summary>
''' Edits the killtaskmgretc setting: loading copies it into CheckBox1, and OK writes the box back,
''' saves the settings at once, and closes.
''' </summary>
Public Class securitysettings

    Private Sub securitysettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckBox1.Checked = My.Settings.killtaskmgretc
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' runningform.Timer3 reads this setting every second.
        My.Settings.killtaskmgretc = CheckBox1.Checked
        My.Settings.Save()
        Me.Close()
    End Sub
End Class
