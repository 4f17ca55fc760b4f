''' <summary>
''' When this form closes, it sets the default Form1 instance to stay on top of other windows.
''' </summary>
Public Class helpupdateform

    Private Sub helpupdateform_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Form1.TopMost = True
    End Sub
End Class
