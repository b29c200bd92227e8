''' <summary>Timer1's VPN watch, and starting and shutting down the chosen applications.</summary>
Public Class MonitorTests
    Inherits FormTest

    ''' <summary>Sets VPN IP Start in the options and saves them, as the user does.</summary>
    Private Sub SaveVpnStart(vpnIp As String)
        ' VpnUp and VpnDown are the first number of an address, such as "10". CDec turns that into
        ' the whole decimal the spin box holds, for example 10D.
        F.NumericUpDown1.Value = CDec(vpnIp)
        Run("Button9_Click")
    End Sub

    ''' <summary>Application 1 controlled and auto with the VPN up: the first tick starts it.</summary>
    Private Sub StartByTick(name As String)
        ' Application 1 is controlled and auto. VPN IP Start equals this machine's first IPv4
        ' number, so the tick takes the VPN as up.
        LoadApp1(MakeApp(name), True, True, VpnUp)
        Run("Timer1_Tick")
        ' A process starts asynchronously, so the count is polled up to 50 times, 100 ms apart,
        ' about five seconds, instead of read once.
        Assert.True(WaitUntil(Function() Running(name) = 1))
    End Sub

    <Fact>
    Public Sub TickShowsTheAddressesAndWritesTheVpnStateOncePerChange()
        ' The path does not exist, and control and auto are off, so the ticks only run the VPN
        ' watch.
        LoadApp1(Missing, False, False, VpnUp)
        Run("Timer1_Tick")
        ' The second tick has the same state, so it must not add a second "VPN ok" line.
        Run("Timer1_Tick")
        Assert.Equal(FirstIPv4, F.TextBox1.Text)
        Assert.Equal(Color.Lime, F.TextBox1.ForeColor)
        Assert.Equal(1, Count("VPN ok, IP: " & VpnUp & "."))
        Assert.Equal(14, F.ProgressBar1.Value)
        ' A saved IP start that differs from this machine's first number makes the next tick see
        ' the VPN as down.
        SaveVpnStart(VpnDown)
        Run("Timer1_Tick")
        Run("Timer1_Tick")
        Assert.Equal(Color.Black, F.TextBox1.ForeColor)
        Assert.Equal(1, Count("VPN down"))
        ' The earlier "VPN ok" line is still in the box, so StartsWith shows that newer status
        ' lines go on top.
        Assert.StartsWith("VPN down", F.RichTextBox1.Text)
    End Sub

    <Fact>
    Public Sub HourlyLineAndProgressPulseWrap()
        LoadApp1(Missing, False, False, VpnUp)
        ' Any hour other than the current one makes the first tick see an hour change. Mod 24
        ' turns 23 + 1 into 0.
        Field("old_hour") = (Date.Now.Hour + 1) Mod 24
        F.ProgressBar1.Value = 98
        Run("Timer1_Tick")
        ' On the second tick the hour is already current, so no second hourly line may appear.
        Run("Timer1_Tick")
        Assert.Equal(1, Count("hourly status:"))
        Assert.Equal(1, Count("VPN ok"))
        ' The bar starts at 98, and after two ticks it must read 7, so the pulse has wrapped
        ' instead of passing the bar's top.
        Assert.Equal(7, F.ProgressBar1.Value)
    End Sub

    <Fact>
    Public Sub AutoStartsAControlledApplicationWhileTheVpnIsUp()
        StartByTick("AutoApp")
        ' The extra tick and the half-second wait give a second start time to show. One process
        ' and one start line mean auto only starts an application that is not running.
        Run("Timer1_Tick")
        Threading.Thread.Sleep(500)
        Assert.Equal(1, Running("AutoApp"))
        Assert.Equal(1, Count("Application 1 startet"))
    End Sub

    <Fact>
    Public Sub ApplicationClosedFromOutsideIsNotStartedAgainUntilSeenRunning()
        StartByTick("Outside")
        Run("Timer1_Tick")
        ' The process is ended outside Form1, so the next tick finds it gone without having closed
        ' it itself.
        Process.GetProcessesByName("Outside")(0).Kill()
        Assert.True(WaitUntil(Function() Running("Outside") = 0))
        ' Two ticks after the external close give one "closed externally" line and no restart,
        ' even though auto is on.
        Run("Timer1_Tick")
        Run("Timer1_Tick")
        Assert.Equal(1, Count("Appl.1 closed externally"))
        Assert.Equal(0, Running("Outside"))
        ' started by hand (A1) and seen running, it is looked after again
        Run("Button4_Click")
        Assert.True(WaitUntil(Function() Running("Outside") = 1))
        ' Once a tick sees the application running again, do_not_restart_appl1 must be False.
        Run("Timer1_Tick")
        Assert.False(Field("do_not_restart_appl1"))
    End Sub

    <Fact>
    Public Sub SoftShutdownWhileTheVpnIsDownAndRestartWhenItIsBack()
        StartByTick("Soft")
        SaveVpnStart(VpnDown)
        ' With the VPN down, a controlled application is asked to close. xeyes ends on that
        ' request, so no kill is needed.
        Run("Timer1_Tick")
        Assert.Equal(1, Count("SoftShutd. Appl.1... 500 ms"))
        Assert.True(WaitUntil(Function() Running("Soft") = 0))
        Run("Timer1_Tick")
        Assert.Equal(1, Count("Appl.1 SoftShutdown ok"))
        ' after the outage the application is not taken as closed from outside
        SaveVpnStart(VpnUp)
        ' With the VPN back, the tick starts the application again, so a second start line is
        ' expected.
        Run("Timer1_Tick")
        Assert.True(WaitUntil(Function() Running("Soft") = 1))
        Assert.Equal(2, Count("Application 1 startet"))
    End Sub

    <Fact>
    Public Sub ApplicationThatIgnoresCloseRequestsIsKilledOnceItsTimeHasPassed()
        ' The bash copy runs before the options load. Control is on, auto is off and the VPN is
        ' down, so the ticks only try to close it.
        LoadApp1(StartStubborn("Stubborn"), True, False, VpnDown)
        Run("Timer1_Tick")
        Run("Timer1_Tick")
        ' The trap ignores the close request, so after two ticks and the wait the process is still
        ' alive.
        Threading.Thread.Sleep(300)
        Assert.Equal(1, Running("Stubborn"))
        ' This tick kills the process and leaves try_softshutdown_time1 at 0.
        Run("Timer1_Tick")
        Assert.True(WaitUntil(Function() Running("Stubborn") = 0))
        Assert.Equal(1, Count("Forced Shutdown Appl.1"))
        Assert.Equal(0, Field("try_softshutdown_time1"))
    End Sub

    <Fact>
    Public Sub ClosingTheWindowKillsEveryControlledApplication()
        ' Each of the three ignores close requests, so only a kill ends them.
        Dim paths = {StartStubborn("Close1"), StartStubborn("Close2"), StartStubborn("Close3")}
        LoadIni(paths(0), paths(1), paths(2), True, True, True, False, False, False, False, False, VpnUp, 1000, 1000, 1000)
        ' Form1_close is called the way closing the window would call it. All three controlled
        ' applications must go.
        Run("Form1_close")
        Assert.True(WaitUntil(Function() Running("Close1") + Running("Close2") + Running("Close3") = 0))
    End Sub

    <Fact>
    Public Sub ApplicationButtonsStartOnlyWhatIsNotRunning()
        Dim paths = {MakeApp("Hand1"), MakeApp("Hand2"), MakeApp("Hand3")}
        LoadIni(paths(0), paths(1), paths(2), True, True, True, False, False, False, False, False, VpnUp, 1000, 1000, 1000)
        ' Each button is pressed twice, and the second press must not start a second copy.
        For Each row In {("Button4_Click", "Hand1"), ("Button12_Click", "Hand2"), ("Button13_Click", "Hand3")}
            Run(row.Item1)
            Assert.True(WaitUntil(Function() Running(row.Item2) = 1))
            Run(row.Item1)
            ' The wait gives a wrongly started second copy time to appear before the count.
            Threading.Thread.Sleep(300)
            Assert.Equal(1, Running(row.Item2))
        Next
    End Sub
End Class
