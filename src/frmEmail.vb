''' <summary>
''' Puts the typed address, unencoded, into the e-mail request URL in StartingAddress and closes the
''' form.
''' </summary>
Friend Class frmEmail
	Inherits System.Windows.Forms.Form

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        StartingAddress = "http://www.registration-portal.example/registrace/email.asp?Email=" & txtEmail.Text
        Me.Close()
    End Sub

End Class
