''' <summary>
''' A login form that shows the shared textprologinform message when it loads.
''' </summary>
Friend Class frmLogin2
	Inherits frmLogin

    Private Sub frmLogin2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        lblZprava.Text = textprologinform
    End Sub

End Class
