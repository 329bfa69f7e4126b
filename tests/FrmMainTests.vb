Imports System.Windows.Forms
Imports NUnit.Framework

' Runs frmMain as the program does, against the portal stand-in, in the network namespace that tests/run makes
Public Class FrmMainTests

    Private Main As frmMain
    Private Refused As Boolean

    Private Sub Start(ByVal Id As String, ByVal Password As String)
        ' Seeds ek.ini next to the test binaries with the Id and Password that the assertions
        ' expect frmMain to use.
        IO.File.WriteAllText(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "ek.ini"), "[User]" & vbLf & "Id=" & Id & vbLf & "Password=" & Password & vbLf)
        Main = New frmMain()
        Main.Show()
    End Sub

    Private Function Showing(Of T As Form)() As T
        ' Requires an exact type, because OfType alone would also return a visible frmLogin2 when
        ' asked for frmLogin.
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible And f.GetType() Is GetType(T))
    End Function

    ' Does what the user does once a form of type T shows
    Private Sub WhenShown(Of T As Form)(ByVal Action As Action(Of T))
        ' A Forms timer ticks on the test thread, so it fires only while messages are pumped,
        ' either by WaitFor or by a modal dialog's loop.
        Dim Timer As New Timer With {.Interval = 20}
        AddHandler Timer.Tick, Sub()
            If Showing(Of T)() Is Nothing Then Exit Sub
            ' The timer is disposed before Action runs, so a modal opened by Action can't make the
            ' same tick act again.
            Timer.Dispose()
            Action(Showing(Of T)())
        End Sub
        Timer.Start()
    End Sub

    ' The portal refuses the licence; the user closes frmLogin2, which shows then
    Private Sub CloseRefusal()
        ' Cleared first, so a refusal seen earlier can't satisfy a later WaitFor.
        Refused = False
        WhenShown(Of frmLogin2)(Sub(f)
            Refused = True
            f.Close()
        End Sub)
    End Sub

    Private Sub WaitFor(ByVal Condition As Func(Of Boolean))
        Dim Deadline = DateTime.Now.AddSeconds(15)
        ' Pumps messages for up to 15 seconds; on timeout it returns quietly and the assertions
        ' that follow report the failure.
        Do Until Condition() Or DateTime.Now > Deadline
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    <TearDown>
    Public Sub CloseAll()
        ' ToList takes a copy, because disposing forms changes OpenForms during the loop.
        For Each Form In Application.OpenForms.Cast(Of Form)().ToList()
            Form.Dispose()
        Next
        ' Module fields outlive each test, so they are cleared here.
        cususer = Nothing : cuspass = Nothing : textprologinform = Nothing : Bad = Nothing : Bada = Nothing
        StartingAddress = Nothing : StartingAddress2 = Nothing
    End Sub

    <Test>
    Public Sub StartFillsTheStatusLine()
        CloseRefusal()
        Start("12345", "tajne")
        WaitFor(Function() Main.Label3.Text <> "")

        Assert.AreEqual("12345", Main.Label5.Text)
        Assert.AreEqual("lokální síť", Main.Label2.Text)
        Assert.AreEqual("on line", Main.Label3.Text)
        ' Checks that both refer to the same Image instance, not merely equal pictures.
        Assert.AreSame(Main.Zeleny.Image, Main.Image1.Image)
        ' Lets the refusal dialog appear and close within this test.
        WaitFor(Function() Refused)
    End Sub

    <Test>
    Public Sub StoredLicenceIsRefused()
        Dim Message As String = Nothing
        WhenShown(Of frmLogin2)(Sub(f)
            Message = f.lblZprava.Text
            f.Close()
        End Sub)
        Start("12345", "tajne")
        WaitFor(Function() Message IsNot Nothing)

        Assert.AreEqual("http://www.registration-portal.example/registrace/login.asp?Username=12345&Password=tajne", Main.brwWebBrowser.Url.ToString())
        Assert.AreEqual("Bad activation", Main.Label9.Text)
        Assert.AreEqual("ano", Bad)
        ' Only the start is checked, so the message may continue after it.
        StringAssert.StartsWith("Bylo zadáno nesprávné licenční číslo a heslo!", Message)
    End Sub

    <Test>
    Public Sub FirstRunLeadsToLogin()
        WhenShown(Of frmEmail)(Sub(f)
            f.txtEmail.Text = "jan@example.cz"
            f.cmdOK.PerformClick()
        End Sub)
        Start("default", "default")
        ' Checked right after Start, with no wait, so the e-mail form must already have been shown
        ' and answered modally during Start.
        Assert.AreEqual("http://www.registration-portal.example/registrace/email.asp?Email=jan@example.cz", StartingAddress)

        WaitFor(Function() Showing(Of frmLogin)() IsNot Nothing)
        Assert.AreEqual("Sent", Main.Label9.Text)
        Assert.AreEqual("Stav: Připraven", Main.Label7.Text)

        Dim States As New List(Of String)
        ' Records each later status text; the first one must be "Stav: Pracuji".
        AddHandler Main.Label7.TextChanged, Sub() States.Add(Main.Label7.Text)
        CloseRefusal()
        ' Showing gives the plain frmLogin here, never a frmLogin2.
        With Showing(Of frmLogin)()
            .txtUser.Text = "9876"
            .txtPassword.Text = "heslo"
            .cmdOK.PerformClick()
        End With
        WaitFor(Function() Refused)
        Assert.AreEqual("http://www.registration-portal.example/registrace/login.asp?Username=9876&Password=heslo", Main.brwWebBrowser.Url.ToString())
        Assert.AreEqual("juju", Bada)
        Assert.AreEqual("Stav: Pracuji", States(0))
    End Sub

    <Test>
    Public Sub OffLineStartAsksUntilOnLine()
        Dim Asked As Integer
        Dim Box As Form = Nothing
        Dim Timer As New Timer With {.Interval = 20}
        AddHandler Timer.Tick, Sub()
            ' A message box has no type to name, so it is matched by type name; the Shown Is Box
            ' check keeps one box from being counted on several ticks.
            Dim Shown = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible And f.GetType().Name = "MessageBoxForm")
            If Shown Is Nothing Or Shown Is Box Then Exit Sub
            Box = Shown
            Asked += 1
            ' Before the second prompt is answered, the route comes back, so the next check finds
            ' the network; any third prompt is cancelled.
            If Asked = 2 Then Route("add")
            Box.DialogResult = If(Asked > 2, DialogResult.Cancel, DialogResult.OK)
        End Sub
        CloseRefusal()
        Route("del")
        Timer.Start()
        Try
            Start("12345", "tajne")
        Finally
            Timer.Dispose()
            ' Restores the route even if Start throws or fewer than two prompts appeared.
            If Asked < 2 Then Route("add")
        End Try
        WaitFor(Function() Main.Label3.Text <> "")

        Assert.AreEqual(2, Asked)
        Assert.AreEqual("neznámé zařízení", Main.Label2.Text)
        Assert.AreEqual("on line", Main.Label3.Text)
        WaitFor(Function() Refused)
    End Sub

    Private Sub Route(ByVal Verb As String)
        ' Removes or adds a default route through the loopback device, waiting for the command to
        ' finish.
        Process.Start("ip", "route " & Verb & " default dev lo").WaitForExit()
    End Sub

    <Test>
    Public Sub StatusLineFollowsTheWindow()
        CloseRefusal()
        Start("12345", "tajne")
        WaitFor(Function() Refused)
        ' The window is made Normal first, so the new ClientSize takes effect.
        Main.WindowState = FormWindowState.Normal
        Main.ClientSize = New Drawing.Size(600, 400)

        ' For a 400-pixel-high client area, the browser is 50 pixels shorter and the status items
        ' sit at 381 and 383.
        Assert.AreEqual(New Drawing.Size(600, 350), Main.brwWebBrowser.Size)
        Assert.AreEqual(381, Main.Label9.Top)
        Assert.AreEqual(383, Main.Image2.Top)
        Assert.AreEqual(Main.Width - 120, Main.Label7.Left)
    End Sub

    <Test>
    Public Sub IniIsReadAndWrittenAsKernel32Did()
        Dim Ini = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "test.ini")
        Dim Value As String = Nothing
        ' Deleted, so the first read sees no file and gets the default.
        IO.File.Delete(Ini)
        Assert.AreEqual(5, GetPrivateProfileString("User", "Id", "chybí", Value, 50, Ini))
        Assert.AreEqual("chybí", Value)

        Assert.AreNotEqual(0, WritePrivateProfileString("User", "Id", "12345", Ini))
        WritePrivateProfileString("User", "Password", "tajne", Ini)
        ' A lowercase section and an uppercase key still match the existing entries, and the key
        ' line takes the new spelling.
        WritePrivateProfileString("user", "ID", "67890", Ini)
        WritePrivateProfileString("Jiná", "Id", "x", Ini)
        Assert.AreEqual({"[User]", "Password=tajne", "ID=67890", "[Jiná]", "Id=x"}, IO.File.ReadAllLines(Ini))

        Assert.AreEqual(3, GetPrivateProfileString("User", "Id", "", Value, 4, Ini))
        Assert.AreEqual("678", Value)
        ' A key that exists only in another section is not found.
        GetPrivateProfileString("Jiná", "Password", "chybí", Value, 50, Ini)
        Assert.AreEqual("chybí", Value)
    End Sub

End Class
