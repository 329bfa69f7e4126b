''' <summary>
''' Stores the typed user and password, builds the login request URL from them, sets Bada to "ano",
''' and hides the form rather than closing it, so the instance stays alive.
''' </summary>
Friend Class frmLogin
	Inherits System.Windows.Forms.Form

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        cususer = txtUser.Text
        cuspass = txtPassword.Text
        StartingAddress2 = "http://www.registration-portal.example/registrace/login.asp?Username=" & cususer & "&Password=" & cuspass
        Bada = "ano"
        Me.Hide()
    End Sub

End Class
