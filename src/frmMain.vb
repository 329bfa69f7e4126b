Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the button returned by the prompt in Testik.
    ''' </summary>
    Dim Result As MsgBoxResult
    Dim Vysledek As MsgBoxResult

    Dim Haloo As String
    Dim nadpis As String
    Dim Zobraz1 As String
    ''' <summary>
    ''' Receives the character count returned by GetPrivateProfileString for the Id key. It is
    ''' declared without a type.
    ''' </summary>
    Dim Y
    Dim Zobraz2 As String
    ''' <summary>
    ''' Receives the character count returned by GetPrivateProfileString for the Password key.
    ''' </summary>
    Dim X

	''' <summary>
	''' Bit masks tested against the flags that InternetGetConnectedState writes into lFlags.
	''' </summary>
	Const INTERNET_CONNECTION_MODEM As Short = &H1s
	Const INTERNET_CONNECTION_LAN As Short = &H2s
	Const INTERNET_CONNECTION_PROXY As Short = &H4s
	Const INTERNET_CONNECTION_MODEM_BUSY As Short = &H8s

	Const INTERNET_OPEN_TYPE_PRECONFIG As Short = 0
	Const INTERNET_FLAG_EXISTING_CONNECT As Integer = &H20000000

	''' <summary>
	''' WinInet session handle opened in frmMain_Load and passed to InternetCloseHandle when the
	''' form closes. Zero means InternetOpen failed.
	''' </summary>
	Dim hInternet As Integer

	Declare Function InternetGetConnectedState Lib "wininet" (ByRef lpdwFlags As Integer, ByVal dwReserved As Integer) As Boolean
	Declare Function InternetOpen Lib "wininet" Alias "InternetOpenA" (ByVal lpszAppName As String, ByVal dwAccessType As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal lpszProxyName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpszProxyBypass As String, ByVal dwFlags As Integer) As Integer
	Declare Function InternetCloseHandle Lib "wininet" (ByVal hInet As Integer) As Boolean

	Private Sub brwWebBrowser_DocumentCompleted(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles brwWebBrowser.DocumentCompleted
		Dim x As Integer
        Dim y As Integer

        ' Once the page titled "Administrační část" loads with a non-empty cususer, the id and
        ' password are written to the [User] section of ek.ini next to the executable. The next
        ' frmMain_Load reads them back to build the login address.
        If brwWebBrowser.DocumentTitle = "Administrační část" And cususer <> "" Then
            y = WritePrivateProfileString("User", "Id", cususer, My.Application.Info.DirectoryPath + "/ek.ini")
            x = WritePrivateProfileString("User", "Password", cuspass, My.Application.Info.DirectoryPath + "/ek.ini")
            brwWebBrowser.Visible = True
        End If

        Label9.Text = brwWebBrowser.DocumentTitle

        ' Setting Bad to "ano" makes any later frmMain_Load skip the login and email branch.
        ' ShowForm with style 1 opens frmLogin2 modally over this form.
        If brwWebBrowser.DocumentTitle = "Bad activation" Then
            textprologinform = "Bylo zadáno nesprávné licenční číslo a heslo! Prosím zkontrolujte tyto údaje a aktivujte produkt znovu."
            Bad = "ano"
            VB6.ShowForm(frmLogin2, 1, Me)
        End If

	End Sub

    ''' <summary>
    ''' Keeps prompting through Testik until a connection is reported.
    ''' </summary>
    Private Sub brwWebBrowser_NavigateError(ByVal pDisp As Object, ByRef URL As Object, ByRef Frame As Object, ByRef StatusCode As Object, ByRef Cancel As Boolean)

        Call Testik()

    End Sub

	Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Dim lReturn As Integer
        Dim lFlags As Integer
        Dim Msg As String
        Dim sProxyName As String
        Dim sProxyBypassName As String
        Dim sConn As String

        ' GetPrivateProfileString fills this 50-character buffer in place. "hodnota nenalezena" is
        ' copied into it when the key is absent.
        Zobraz1 = New String(Chr(0), 50)
        Y = GetPrivateProfileString("User", "Id", "hodnota nenalezena", Zobraz1, 50, My.Application.Info.DirectoryPath + "/ek.ini")

        Label5.Text = Zobraz1

        Zobraz2 = New String(Chr(0), 50)
        X = GetPrivateProfileString("User", "Password", "hodnota nenalezena", Zobraz2, 50, My.Application.Info.DirectoryPath + "/ek.ini")

        Label6.Text = Zobraz2

        If Bad = "ano" Then
            'nic
        Else

            ' An Id of "default" opens frmEmail modally. Any other Id is placed with the password
            ' into the query string of StartingAddress.
            If Label5.Text = "default" Then
                VB6.ShowForm(frmEmail, 1, Me)
            Else
                StartingAddress = "http://www.registration-portal.example/registrace/login.asp?Username=" & Label5.Text & "&Password=" & Label6.Text
                brwWebBrowser.Visible = True
            End If

        End If

        ' sProxyName and sProxyBypassName are never assigned, so they are passed as Nothing
        ' alongside the preconfigured access type.
        hInternet = InternetOpen(My.Application.Info.AssemblyName, INTERNET_OPEN_TYPE_PRECONFIG, sProxyName, sProxyBypassName, INTERNET_FLAG_EXISTING_CONNECT)

        If hInternet = 0 Then
            MsgBox("Rozhraní WinInet není inicializováno.")
        Else

            sConn = "neznámé zařízení"
            ' The return value decides the on line or off line text. The flags are inspected
            ' separately below.
            If (InternetGetConnectedState(lFlags, 0)) Then
                Msg = "on line"
            Else
                Msg = "off line"
            End If

            ' Each later match overwrites sConn, so the last set bit wins. For example, lFlags = 6
            ' (LAN and proxy) ends as "proxy", and the busy-modem bit overrides all the others.
            If (lFlags And INTERNET_CONNECTION_MODEM) = INTERNET_CONNECTION_MODEM Then
                sConn = "modem"
            End If
            If (lFlags And INTERNET_CONNECTION_LAN) = INTERNET_CONNECTION_LAN Then
                sConn = "lokální síť"
            End If
            If (lFlags And INTERNET_CONNECTION_PROXY) = INTERNET_CONNECTION_PROXY Then
                sConn = "proxy"
            End If
            If (lFlags And INTERNET_CONNECTION_MODEM_BUSY) = INTERNET_CONNECTION_MODEM_BUSY Then
                sConn = "modem, který je aktuálně obsazen"
            End If
            ' Blocks in the Testik prompt loop before navigation starts.
            If Msg = "off line" Then
                Call Testik()
            End If
            Label2.Text = sConn
            ' Starts the periodic status polling in timTimer_Tick.
            timTimer.Enabled = True
            ' With a scale of 531 over 531 pixels the conversion factor is 1. For example, a
            ' client height of 600 gives a browser height of 550, leaving 50 pixels for the status
            ' row.
            brwWebBrowser.Width = VB6.ToPixelsUserHeight(ClientRectangle.Width, 531, 531)
            brwWebBrowser.Height = VB6.ToPixelsUserHeight(ClientRectangle.Height - 50, 531, 531)

            brwWebBrowser.Navigate(New System.Uri(StartingAddress))
        End If

    End Sub

	Private Sub frmMain_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        ' Skips layout when the client area is tiny, such as when minimized with height 0, where
        ' the height minus 50 would go negative.
        If Me.ClientRectangle.Height > 20 Then
            brwWebBrowser.Width = VB6.ToPixelsUserHeight(ClientRectangle.Width, 531, 531)
            brwWebBrowser.Height = VB6.ToPixelsUserHeight(ClientRectangle.Height - 50, 531, 531)
            ' ToPixelsUserY with top 0 and a 531 over 531 scale returns its input unchanged. For
            ' example, a client height of 600 puts each status label at Top 581.
            Label1.Top = VB6.ToPixelsUserY(Me.ClientRectangle.Height - 19, 0, 531, 531)
            Label2.Top = VB6.ToPixelsUserY(Me.ClientRectangle.Height - 19, 0, 531, 531)
            Label3.Top = VB6.ToPixelsUserY(Me.ClientRectangle.Height - 19, 0, 531, 531)
            Label4.Top = VB6.ToPixelsUserY(Me.ClientRectangle.Height - 19, 0, 531, 531)
            Label5.Top = VB6.ToPixelsUserY(Me.ClientRectangle.Height - 19, 0, 531, 531)

            Label9.Top = VB6.ToPixelsUserY(Me.ClientRectangle.Height - 19, 0, 531, 531)
            Label7.Top = VB6.ToPixelsUserY(Me.ClientRectangle.Height - 19, 0, 531, 531)
            Label8.Top = VB6.ToPixelsUserY(Me.ClientRectangle.Height - 19, 0, 531, 531)


            ' Measured from the outer form Width rather than the client width, so Label7 and
            ' Image2 keep a fixed distance from the right edge.
            Label7.Left = Me.Width - 120
            Image2.Left = Me.Width - 133
            Image1.Top = VB6.ToPixelsUserY(Me.ClientRectangle.Height - 17, 0, 531, 531)
            Image2.Top = VB6.ToPixelsUserY(Me.ClientRectangle.Height - 17, 0, 531, 531)
        End If
	End Sub

    Private Sub frmMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        InternetCloseHandle(hInternet)
    End Sub

    Private Sub timTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timTimer.Tick
        Dim lFlags
        ' Read before any new navigation, so a page still loading defers the pending
        ' StartingAddress2 request to a later tick.
        Dim Navigating = brwWebBrowser.ReadyState = System.Windows.Forms.WebBrowserReadyState.Loading

        ' Bada = "ano" requests one navigation to StartingAddress2. Changing it to "juju" prevents
        ' repeating it on following ticks. The early Exit Sub also skips the status updates for
        ' that tick.
        If Bada = "ano" Then
            If Navigating Then
                Exit Sub
            End If
            brwWebBrowser.Navigate(New System.Uri(StartingAddress2))
            Bada = "juju"
        End If

        Dim Msg

        If InternetGetConnectedState(lFlags, 0) Then
            Msg = "on line"
            Image1.Image = Zeleny.Image
        Else
            Msg = "off line"
            Image1.Image = Cerveny.Image
        End If

        Label3.Text = Msg

        If brwWebBrowser.IsBusy = False Then
            Label7.Text = "Stav: Připraven"
            Image2.Image = Zeleny.Image
        Else
            Label7.Text = "Stav: Pracuji"
            Image2.Image = Cerveny.Image
        End If


        ' Repeats on every tick while the page titled "Sent" is shown and no cususer exists,
        ' hiding frmEmail and showing frmLogin.
        If brwWebBrowser.DocumentTitle = "Sent" And cususer = "" Then

            frmEmail.Visible = False
            frmLogin.Visible = True
        End If


    End Sub

    ''' <summary>
    ''' MsgBox with the default style shows only OK, so every dismissal rechecks the connection.
    ''' Each failed check recurses, adding a stack frame per retry until InternetGetConnectedState
    ''' returns True.
    ''' </summary>
    Private Sub Testik()
        Dim lFlags

        Result = MsgBox("Připojení k internetu selhalo!" & vbCrLf & "Připojte se prosím k internetu a stiskněte tlačítko OK.")

        If Result = MsgBoxResult.Ok Then
            If (InternetGetConnectedState(lFlags, 0)) Then
                Exit Sub
            Else
                Call Testik()
            End If
        End If

    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click

    End Sub

End Class
