' Drives Form1 among the stand-ins of stubs/ (run by stubs/run): the lease lies in $STUBS_STATE.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Folder holding the "lease" and "browser" files that Lease and the link test read.
    ''' </summary>
    Private ReadOnly state As String = Environment.GetEnvironmentVariable("STUBS_STATE")
    ''' <summary>
    ''' A new form is built for each test instance and disposed in Dispose, so no test sees another
    ''' test's form.
    ''' </summary>
    Private ReadOnly form As New WindowsApplication1.Form1

    Public Sub New()
        form.Show()
        ' Blocks until the startup status appears, so every test begins after the first address
        ' read; WaitFor fails after ten seconds.
        WaitFor(Function() form.estado.Text.StartsWith("Estado IP actual"))
        Settle()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Waits before disposing so work that goes on after the status is set ends before the form
        ' is gone.
        Settle()
        form.Dispose()
    End Sub

    Private Function Lease() As String
        ' Trim drops surrounding whitespace such as a trailing newline, so the value compares
        ' exactly with the status text.
        Return File.ReadAllText(Path.Combine(state, "lease")).Trim()
    End Function

    Private Sub Ipconfig(verb As String)
        ' With "release" this runs ipconfig /release; WaitForExit makes the lease change finish
        ' before the test reads it.
        Process.Start("cmd", "/c ""ipconfig /" & verb & """").WaitForExit()
    End Sub

    ' Pumps the messages by which the form's own threads show the status.
    Private Sub WaitFor(done As Func(Of Boolean))
        Dim limit = DateTime.Now.AddSeconds(10)
        While Not done() AndAlso DateTime.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        ' Checks once more after the loop, so a timeout fails with the current status in the
        ' message.
        Assert.True(done(), "status: " & form.estado.Text)
    End Sub

    ' The form's threads go on for a moment after they set the status (obtener_IP stores the address after it).
    Private Shared Sub Settle()
        Threading.Thread.Sleep(200)
    End Sub

    Private Shared Sub Raise(control As Object, handler As String, e As EventArgs)
        ' Calls the control's protected On method by name, raising the event as if the user acted;
        ' the one-element array is its single argument.
        control.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {e})
    End Sub

    <Fact>
    Sub StartShowsTheLeasedAddress()
        Assert.Equal("Estado IP actual : " & Lease(), form.estado.Text)
    End Sub

    <Fact>
    Sub ShowIpReadsTheNewAddressThenSaysItIsTheSame()
        Dim fromOtherThread = False
        ' Once any status change comes from a non-UI thread, Or keeps the flag true.
        AddHandler form.estado.TextChanged, Sub() fromOtherThread = fromOtherThread Or form.InvokeRequired
        Ipconfig("release")
        Ipconfig("renew")
        form.Button1.PerformClick()
        WaitFor(Function() form.estado.Text = "Estado IP actual : " & Lease())
        ' The second click finds no change since the first, so it must give the same-address
        ' message.
        form.Button1.PerformClick()
        WaitFor(Function() form.estado.Text = "La IP sigue siendo la misma.")
        Assert.False(fromOtherThread, "the status was set from another thread")
    End Sub

    <Fact>
    Sub ShowIpWithoutLeaseCannotConnect()
        Ipconfig("release")
        Try
            form.Button1.PerformClick()
            WaitFor(Function() form.estado.Text = "No puedo conectar.")
        Finally
            ' Renews even if the wait fails, so later tests still have a lease.
            Ipconfig("renew")
        End Try
    End Sub

    <Fact>
    Sub ChangeIpReleasesAndRenews()
        Dim before = Lease()
        form.Button2.PerformClick()
        ' No WaitFor here: the status and title are expected to be set by the time PerformClick
        ' returns.
        Assert.Equal("Interfaz renovada. Pulsa el botón para mostrar la nueva", form.estado.Text)
        Assert.Equal("IP anterior:  " & before, form.Text)
        Assert.NotEqual(before, Lease())
        Assert.NotEqual("", Lease())
    End Sub

    <Fact>
    Sub RepairRenewsAndKeepsTheAddress()
        Dim before = Lease()
        form.Button3.PerformClick()
        Assert.Equal("Interfaz reparada.", form.estado.Text)
        Assert.Equal(before, Lease())
    End Sub

    <Fact>
    Sub ScheduleSetsTheIntervalAndRenewsOnEachTick()
        form.CheckBox2.Checked = True
        Assert.True(form.Timer1.Enabled)
        form.TextBox1.Text = "2"
        ' Losing focus applies the minutes typed; "2" gives the status below.
        Raise(form.TextBox1, "OnLostFocus", EventArgs.Empty)
        Assert.Equal(" Intervalo programado cada: 2 minuto/s", form.estado.Text)
        Dim before = Lease()
        ' A single tick is expected to renew as Button2 does.
        Raise(form.Timer1, "OnTick", EventArgs.Empty)
        Assert.Equal("Interfaz renovada. Pulsa el botón para mostrar la nueva", form.estado.Text)
        Assert.NotEqual(before, Lease())
        form.CheckBox2.Checked = False
        Assert.False(form.Timer1.Enabled)
    End Sub

    <Fact>
    Sub EmptyMinutesChangeNothing()
        Dim shown = form.estado.Text
        form.TextBox1.Text = ""
        Raise(form.TextBox1, "OnLostFocus", EventArgs.Empty)
        Assert.Equal(shown, form.estado.Text)
        ' With empty text the interval stays 30 minutes, since 30 * 60000 = 1,800,000
        ' milliseconds.
        Assert.Equal(30 * 60000, form.Timer1.Interval)
    End Sub

    <Fact>
    Sub LinkIsVisitedAndOpensTheSiteInTheBrowser()
        Dim link = form.LinkLabel1.Links(0)
        Raise(form.LinkLabel1, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link))
        Assert.True(link.Visited)
        ' The browser file appears on its own schedule, so the test polls for it.
        WaitFor(Function() File.Exists(Path.Combine(state, "browser")))
        Assert.Equal("www.renovador.example", File.ReadAllText(Path.Combine(state, "browser")).Trim())
    End Sub
End Class
