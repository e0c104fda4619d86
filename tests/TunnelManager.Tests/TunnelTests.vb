Imports System.Threading

''' <summary>Building, watching and stopping tunnels through plink and the gateway that gateway.sh starts.</summary>
Public Class TunnelTests
    ''' <summary>
    ''' Runs BuildPF on a background thread so the test can poll the handler's status while the
    ''' tunnel comes up, and so a tunnel that never ends cannot keep the test process alive. It
    ''' returns the same handler for chaining.
    ''' </summary>
    Private Shared Function Build(t As TunnelHandler) As TunnelHandler
        Dim th As New Thread(AddressOf t.BuildPF) With {.IsBackground = True}
        th.Start()
        Return t
    End Function

    <Fact>
    Public Sub LocalForward_IsGoodCarriesTrafficAndStops()
        Dim greeter = StartGreeter()
        Dim port As Integer = FreePort()
        ' The local side is a port that was free a moment ago, and the remote side is the greeter,
        ' so a line read through that port should be the greeter's own greeting.
        Dim t = Build(New TunnelHandler(port.ToString, Gateway, GatewayUser, GatewayPassword, "127.0.0.1", PortOf(greeter).ToString))
        Try
            ' Allows 30 s because plink must first connect to the gateway and log in.
            WaitFor(Function() t.getStatus() = TunnelStatus.Ready, 30)
            Assert.False(t.IsEnd())
            ' If the greeter got port 40000, the line read is "hello from 40000", which shows the
            ' traffic went from the local port through the gateway to the greeter.
            Assert.Equal(Greeting(greeter), ReadLineThrough(port))
            ' The password is on no SSH client's command line, where other processes could read it
            Dim clients As String = Process.Start(New ProcessStartInfo("pgrep", "-a plink") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
            ' Checks that this tunnel's "-L port" option is on a plink command line. The process
            ' list is passed as the failure message, so it shows what was running.
            Assert.True(clients.Contains("-L " & port) And Not clients.Contains(GatewayPassword), clients)
            t.StopTunnel()
            ' Status and IsEnd are asserted right after StopTunnel, but the port closing is
            ' polled.
            Assert.Equal(TunnelStatus.Notstarted, t.getStatus())
            Assert.True(t.IsEnd())
            WaitFor(Function() Not PortIsOpen(port))
        Finally
            ' Stops again even after the stop above, so a failed assertion does not leave plink
            ' running.
            t.StopTunnel()
            greeter.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub WrongPassword_EndsInError()
        Dim t = Build(New TunnelHandler(FreePort().ToString, Gateway, GatewayUser, "wrong", "127.0.0.1", "22"))
        ' The wrong password makes the build end in GetError with the gateway's "Access denied" in
        ' the output, and the handler still reports its end afterwards.
        WaitFor(Function() t.getStatus() = TunnelStatus.GetError, 40)
        Assert.Contains("Access denied", t.getOutPut())
        WaitFor(Function() t.IsEnd())
    End Sub

    ''' <summary>
    ''' Builds the grid's one tunnel with its tab's Build button, waits for GOOD, reads the greeting
    ''' through it, does whileGood, then stops it with the tab's Stop button.
    ''' </summary>
    Private Shared Sub BuildUseAndStop(type As String, build As Func(Of FormMain, Button), [stop] As Func(Of FormMain, Button), Optional socks As Boolean = False, Optional whileGood As Action(Of FormMain) = Nothing)
        Dim greeter = StartGreeter()
        Dim port As Integer = FreePort()
        ' For DF, Tunnel blanks the remote server and port, so the greeter can then be reached
        ' only as a SOCKS target.
        WithForm(Tunnel("t", type, port, PortOf(greeter)),
                 Sub(f)
                     SelectRow(f, 0)
                     build(f).PerformClick()
                     WaitFor(Function() Status(f, 0) = TunnelStatus.Ready, 30)
                     Assert.Equal(Greeting(greeter), ReadLineThrough(port, If(socks, PortOf(greeter), 0)))
                     whileGood?.Invoke(f)
                     [stop](f).PerformClick()
                     WaitFor(Function() Status(f, 0) = TunnelStatus.Notstarted)
                     WaitFor(Function() Not PortIsOpen(port))
                     ' After the stop, the tab's Build button must be usable again.
                     Assert.True(build(f).Enabled)
                 End Sub)
        greeter.Stop()
    End Sub

    <Fact>
    Public Sub BuildLocal_InTheForm_ShowsGoodAndDetails_StopCloses()
        BuildUseAndStop("LPF", Function(f) f.BBTunnel, Function(f) f.BStop,
                        whileGood:=Sub(f)
                                       ' Clicks row 0's status cell (column 1), and the details
                                       ' window is then read from the third element of
                                       ' tunnelsInfo(0).
                                       Raise(f.DGV_Tunnel, "OnCellContentClick", New DataGridViewCellEventArgs(1, 0))
                                       Dim details As Form = f.tunnelsInfo(0)(2)
                                       Assert.True(details.Visible)
                                       Assert.Equal("t - details", details.Text)
                                       Assert.Contains("Access granted", details.Controls.Find(f.tboxName, False)(0).Text)
                                       CType(details.Controls.Find(f.bcloseName, False)(0), Button).PerformClick()
                                       Assert.False(details.Visible)
                                   End Sub)
    End Sub

    <Fact>
    Public Sub BuildRemote_InTheForm_TheGatewayPortReachesMyComputer()
        BuildUseAndStop("RPF", Function(f) f.B_BT_Remote, Function(f) f.B_STOP_Remote)
    End Sub

    <Fact>
    Public Sub BuildDynamic_InTheForm_TheLocalPortIsASocksProxy()
        BuildUseAndStop("DF", Function(f) f.B_BT_Dyn, Function(f) f.B_Stop_Dyn, socks:=True)
    End Sub

    <Fact>
    Public Sub OneTunnelMoreThanMaxOpenedIsRefused_ClosingTheWindowStopsEveryTunnel()
        Dim web As Integer = FreePort(), socks As Integer = FreePort(), third As Integer = FreePort()
        WithForm(Tunnel("web", "LPF", web) & Tunnel("socks", "DF", socks) & Tunnel("proxy", "DF", third),
                 Sub(f)
                     ' Lowers the cap to 2, so building the third tunnel must be refused.
                     f.maxOpenedTunnel = 2
                     SelectRow(f, 0)
                     f.BBTunnel.PerformClick()
                     SelectRow(f, 1)
                     f.B_BT_Dyn.PerformClick()
                     WaitFor(Function() Status(f, 0) = TunnelStatus.Ready And Status(f, 1) = TunnelStatus.Ready, 30)
                     SelectRow(f, 2)
                     ' Exactly one message box must appear, answered with OK, and its text is
                     ' tunnelmax followed by the limit, 2.
                     Assert.Equal(f.tunnelmax & "2", ClickAnswering(f.B_BT_Dyn))
                     Assert.Equal(2, f.tunnelsInfo.Count)
                     Assert.True(PortIsOpen(web) And PortIsOpen(socks))
                 End Sub)
        ' Runs after WithForm has closed the form, so both ports closing shows that closing the
        ' window stops every running tunnel.
        WaitFor(Function() Not PortIsOpen(web) And Not PortIsOpen(socks))
    End Sub
End Class
