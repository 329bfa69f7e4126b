<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmail
#Region "Windows Form Designer generated code "
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtEmail As System.Windows.Forms.TextBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Size = New System.Drawing.Size(300, 30)
        Me.Label1.Text = "Pro aktivaci produktu zadejte prosím svou e-mailovou adresu:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(12, 48)
        Me.txtEmail.Size = New System.Drawing.Size(300, 20)
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(237, 78)
        Me.cmdOK.Text = "OK"
        '
        'frmEmail
        '
        Me.AcceptButton = Me.cmdOK
        Me.ClientSize = New System.Drawing.Size(324, 112)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Aktivace produktu"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
