''' <summary>
''' Shows a pause overlay that cancels every close attempt until resumetimer runs, which any click
''' on the picture, the label or the form itself triggers. resumetimer either re-enables
''' runningform.Timer2 or runs Form1's Button4 handler, depending on RadioButton3, then closes Form1
''' and this form.
''' </summary>
Public Class pausescreen
    Public oktoclose As Boolean = False
    Sub resumetimer()
        If Form1.RadioButton3.Checked = True Then
            runningform.Timer2.Enabled = True
        Else
            Form1.Button4_Click(Me, EventArgs.Empty)
        End If

        'disable closing warning and close the app
        Form1.oktoclose = True
        Form1.Close()

        ' This flag must be set before Me.Close, or the FormClosing handler below cancels the
        ' close.
        oktoclose = True
        Me.Close()

    End Sub
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        resumetimer()

    End Sub

    Private Sub pausescreen_Click(sender As Object, e As EventArgs) Handles Me.Click
        resumetimer()
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        resumetimer()
    End Sub

    Private Sub pausescreen_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If oktoclose = False Then
            e.Cancel = True
        End If
    End Sub
End Class
