Public Class passwordenter

    ''' <summary>
    ''' The password is stored as "pbkdf2:salt:hash", so that the user settings file does not hold it
    ''' in plain text. A new random salt is drawn unless the stored one is given.
    ''' </summary>
    Public Shared Function hashpassword(ByVal password As String, Optional ByVal salt As String = Nothing) As String
        If salt Is Nothing Then
            Dim bytes(15) As Byte
            Security.Cryptography.RandomNumberGenerator.Create().GetBytes(bytes)
            salt = Convert.ToBase64String(bytes)
        End If
        Using kdf As New Security.Cryptography.Rfc2898DeriveBytes(password, Convert.FromBase64String(salt), 10000, Security.Cryptography.HashAlgorithmName.SHA256)
            Return "pbkdf2:" & salt & ":" & Convert.ToBase64String(kdf.GetBytes(32))
        End Using
    End Function

    ''' <summary>
    ''' Whether password is the stored one. A stored value without the "pbkdf2:" prefix was saved in
    ''' plain text before passwords were hashed, and is compared as it is.
    ''' </summary>
    Public Shared Function passwordmatches(ByVal password As String) As Boolean
        If Not My.Settings.password.StartsWith("pbkdf2:") Then Return password = My.Settings.password
        Return hashpassword(password, My.Settings.password.Split(":"c)(1)) = My.Settings.password
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
