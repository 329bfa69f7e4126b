<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
#Region "Windows Form Designer generated code "
    Public WithEvents lblZprava As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtUser As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtPassword As System.Windows.Forms.TextBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblZprava = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblZprava
        '
        Me.lblZprava.ForeColor = System.Drawing.Color.Red
        Me.lblZprava.Location = New System.Drawing.Point(12, 12)
        Me.lblZprava.Size = New System.Drawing.Size(300, 44)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 62)
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.Text = "Licenční číslo:"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(112, 60)
        Me.txtUser.Size = New System.Drawing.Size(200, 20)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 88)
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.Text = "Heslo:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(112, 86)
        Me.txtPassword.PasswordChar = "*"c
        Me.txtPassword.Size = New System.Drawing.Size(200, 20)
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(237, 116)
        Me.cmdOK.Text = "OK"
        '
        'frmLogin
        '
        Me.AcceptButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(324, 150)
        Me.Controls.Add(Me.lblZprava)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Aktivace produktu"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
