Public Class AboutBox1

    Public Sub New()
        InitializeComponent()
        ' Form1's title reads this before the box is ever shown.
        Me.LabelVersion.Text = "Version " & GetType(AboutBox1).Assembly.GetName().Version.ToString(3)
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
