Imports System.Threading

''' <summary>Building, watching and stopping tunnels through plink and the gateway that gateway.sh starts.</summary>
Public Class TunnelTests
    Private Shared Function Build(t As TunnelHandler) As TunnelHandler
        Dim th As New Thread(AddressOf t.BuildPF) With {.IsBackground = True}
        th.Start()
        Return t
    End Function

    <Fact>
    Public Sub LocalForward_IsGoodCarriesTrafficAndStops()
        Dim greeter = StartGreeter()
        Dim port As Integer = FreePort()
        Dim t = Build(New TunnelHandler(port.ToString, Gateway, GatewayUser, GatewayPassword, "127.0.0.1", PortOf(greeter).ToString))
        Try
            WaitFor(Function() t.getStatus() = TunnelStatus.Ready, 30)
            Assert.False(t.IsEnd())
            Assert.Equal(Greeting(greeter), ReadLineThrough(port))
            t.StopTunnel()
            Assert.Equal(TunnelStatus.Notstarted, t.getStatus())
            Assert.True(t.IsEnd())
            WaitFor(Function() Not PortIsOpen(port))
        Finally
            t.StopTunnel()
            greeter.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub WrongPassword_EndsInError()
        Dim t = Build(New TunnelHandler(FreePort().ToString, Gateway, GatewayUser, "wrong", "127.0.0.1", "22"))
        WaitFor(Function() t.getStatus() = TunnelStatus.GetError, 40)
        Assert.Contains("Access denied", t.getOutPut())
        WaitFor(Function() t.IsEnd())
    End Sub

    <Fact>
    Public Sub BuildLocal_InTheForm_ShowsGoodAndDetails_StopCloses()
        Dim greeter = StartGreeter()
        Dim port As Integer = FreePort()
        WithForm(Tunnel("web", "LPF", port, "127.0.0.1", PortOf(greeter)),
                 Sub(f)
                     SelectRow(f, 0)
                     f.BBTunnel.PerformClick()
                     WaitFor(Function() Status(f, 0) = TunnelStatus.Ready, 30)
                     Assert.Equal(Greeting(greeter), ReadLineThrough(port))
                     Raise(f.DGV_Tunnel, "OnCellContentClick", New DataGridViewCellEventArgs(1, 0))
                     Dim details As Form = f.tunnelsInfo(0)(2)
                     Assert.True(details.Visible)
                     Assert.Equal("web - details", details.Text)
                     Assert.Contains("Access granted", details.Controls.Find(f.tboxName, False)(0).Text)
                     CType(details.Controls.Find(f.bcloseName, False)(0), Button).PerformClick()
                     Assert.False(details.Visible)
                     f.BStop.PerformClick()
                     WaitFor(Function() Status(f, 0) = TunnelStatus.Notstarted)
                     Assert.False(PortIsOpen(port))
                     Assert.True(f.BBTunnel.Enabled)
                 End Sub)
        greeter.Stop()
    End Sub

    <Fact>
    Public Sub BuildRemote_InTheForm_TheGatewayPortReachesMyComputer()
        Dim greeter = StartGreeter()
        Dim port As Integer = FreePort()
        WithForm(Tunnel("back", "RPF", port, "127.0.0.1", PortOf(greeter)),
                 Sub(f)
                     SelectRow(f, 0)
                     f.B_BT_Remote.PerformClick()
                     WaitFor(Function() Status(f, 0) = TunnelStatus.Ready, 30)
                     Assert.Equal(Greeting(greeter), ReadLineThrough(port))
                     f.B_STOP_Remote.PerformClick()
                     WaitFor(Function() Status(f, 0) = TunnelStatus.Notstarted)
                     WaitFor(Function() Not PortIsOpen(port))
                 End Sub)
        greeter.Stop()
    End Sub

    <Fact>
    Public Sub BuildDynamic_InTheForm_TheLocalPortIsASocksProxy()
        Dim greeter = StartGreeter()
        Dim port As Integer = FreePort()
        WithForm(Tunnel("socks", "DF", port),
                 Sub(f)
                     SelectRow(f, 0)
                     f.B_BT_Dyn.PerformClick()
                     WaitFor(Function() Status(f, 0) = TunnelStatus.Ready, 30)
                     Assert.Equal(Greeting(greeter), ReadLineThrough(port, PortOf(greeter)))
                     f.B_Stop_Dyn.PerformClick()
                     WaitFor(Function() Status(f, 0) = TunnelStatus.Notstarted)
                     Assert.False(PortIsOpen(port))
                 End Sub)
        greeter.Stop()
    End Sub

    <Fact>
    Public Sub OneTunnelMoreThanMaxOpenedIsRefused_ClosingTheWindowStopsEveryTunnel()
        Dim web As Integer = FreePort(), socks As Integer = FreePort(), third As Integer = FreePort()
        WithForm(Tunnel("web", "LPF", web) & Tunnel("socks", "DF", socks) & Tunnel("proxy", "DF", third),
                 Sub(f)
                     f.maxOpenedTunnel = 2
                     SelectRow(f, 0)
                     f.BBTunnel.PerformClick()
                     SelectRow(f, 1)
                     f.B_BT_Dyn.PerformClick()
                     WaitFor(Function() Status(f, 0) = TunnelStatus.Ready And Status(f, 1) = TunnelStatus.Ready, 30)
                     SelectRow(f, 2)
                     Assert.Equal(f.tunnelmax & "2", ClickAnswering(f.B_BT_Dyn))
                     Assert.Equal(2, f.tunnelsInfo.Count)
                     Assert.True(PortIsOpen(web) And PortIsOpen(socks))
                 End Sub)
        WaitFor(Function() Not PortIsOpen(web) And Not PortIsOpen(socks))
    End Sub
End Class
