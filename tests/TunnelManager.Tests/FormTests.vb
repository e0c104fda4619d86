Imports System.IO

''' <summary>The main window's jobs, through its own buttons, menus and grid.</summary>
Public Class FormTests
    Private Shared ReadOnly Web As String = Tunnel("web", "LPF", 8080)
    Private Shared ReadOnly Back As String = Tunnel("back", "RPF", 9090)
    Private Shared ReadOnly Socks As String = Tunnel("socks", "DF", 1080)

    ''' <summary>
    ''' Boxes are listed in the order the local tab's values are given: name, local port, gateway
    ''' server, user, password, remote server, remote port; the saved line keeps the same order
    ''' after the type code.
    ''' </summary>
    Private Shared Function LocalBoxes(f As FormMain) As TextBox()
        Return {f.TTName, f.TLPort, f.TGSSHServer, f.TGSSHSUser, f.TGSSHSPassword, f.TRSever, f.TRSPort}
    End Function

    ''' <summary>
    ''' Remote tab boxes follow the order seen in the saved line "back RPF 9090 gw user pw me 22":
    ''' name, port, gateway, user, password, then the two remote-side values.
    ''' </summary>
    Private Shared Function RemoteBoxes(f As FormMain) As TextBox()
        Return {f.T_TN_Remote, f.T_RSP_Remote, f.T_GSSHS_Remote, f.T_GSSHSU_remote, f.T_GSSHPWD_Remote, f.T_MC_Remote, f.T_MCP_Remote}
    End Function

    ''' <summary>
    ''' The dynamic tab has only five boxes, so its saved line ends with two empty fields, seen as
    ''' the two trailing spaces in "socks DF 1080 gw user pw  ".
    ''' </summary>
    Private Shared Function DynBoxes(f As FormMain) As TextBox()
        Return {f.T_TN_Dyn, f.T_MCP_Dyn, f.T_SSHS_Dyn, f.T_User_Dyn, f.T_PWD_Dyn}
    End Function

    <Fact>
    Public Sub Start_ListsTheSavedTunnels()
        WithForm(Web & Back & Socks,
                 Sub(f)
                     ' Grid rows come in file order, each reading name, status and one letter for
                     ' the kind (LPF as L, RPF as R, DF as D); the boxes stay locked until Add or
                     ' Edit is pressed.
                     Assert.Equal({"web NOT STARTED L", "back NOT STARTED R", "socks NOT STARTED D"}, Grid(f))
                     Assert.Equal("Tunnel Manager", f.Text)
                     Assert.Equal("Tunnel name", f.LTName.Text)
                     Assert.Equal("Edit", f.BSave.Text)
                     Assert.False(f.TTName.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Start_TheProgramRunsItsWindowAsTheReadmeStartsIt()
        ' Each run gets a folder of its own, so a tunnel file left by another run cannot make the
        ' wait below pass early.
        Dim temp As String = Path.Combine(Path.GetTempPath(), "start-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(temp)
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TunnelManager.exe")
        Dim start As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False}
        ' Mono takes its temp folder from TMPDIR, so the program writes "Tunnel
        ' Manager/tunnels.xml" inside the fresh folder instead of the shared one.
        start.EnvironmentVariables("TMPDIR") = temp
        Using program As Process = Process.Start(start)
            Try
                ' The file appearing shows startup got that far; the sleep then checks that the
                ' window stays up instead of the process ending right after writing.
                WaitFor(Function() File.Exists(Path.Combine(temp, "Tunnel Manager", "tunnels.xml")), 30)
                Threading.Thread.Sleep(3000)
                Assert.False(program.HasExited)
            Finally
                ' Killing in Finally keeps a failed assert from leaving the program running.
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Start_CreatesAMissingTunnelFileEmpty()
        ' With no file given, startup is expected to write an empty Tunnels root and show no rows.
        WithForm(Nothing, Sub(f) Assert.Empty(Grid(f)))
        Assert.Equal("<Tunnels></Tunnels>", File.ReadAllText(TunnelFile))
    End Sub

    <Fact>
    Public Sub AddAndSave_LocalTunnel()
        WithForm("",
                 Sub(f)
                     f.BAdd.PerformClick()
                     Assert.Equal({" NEW "}, Grid(f))
                     Assert.True(f.TTName.Enabled)
                     Fill(LocalBoxes(f), "web", "8080", "gw", "user", "pw", "srv", "80")
                     ' Reset records no message and empties the boxes, so the same values are
                     ' typed again before saving.
                     Assert.Empty(Answering(AddressOf f.BReset.PerformClick, "OK"))
                     Assert.Equal("", f.TTName.Text)
                     Fill(LocalBoxes(f), "web", "8080", "gw", "user", "pw", "srv", "80")
                     ' Save asks exactly one confirmation; on Yes the file is written, the button
                     ' turns back into Edit and the boxes lock again.
                     Assert.Equal({f.saveconfirm}, Answering(AddressOf f.BSave.PerformClick, "Yes"))
                     Assert.Equal({"web NOT STARTED L"}, Grid(f))
                     Assert.Equal({"web LPF 8080 gw user pw srv 80"}, SavedTunnels())
                     Assert.Equal("Edit", f.BSave.Text)
                     Assert.False(f.TTName.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub SaveLocal_RefusesABlankFieldABadNameABadPortAndADuplicate()
        WithForm(Web,
                 Sub(f)
                     f.BAdd.PerformClick()
                     ' Each case pairs values for the local boxes with the message expected: a
                     ' password of one space counts as blank, a name starting with a digit fails
                     ' the name check, "080" and "8" both fail the port check, and the existing
                     ' name "web" is refused as a duplicate.
                     Dim cases = {({"new", "8080", "gw", "user", " ", "srv", "80"}, f.allfieldsblankcheck),
                                  ({"1new", "8080", "gw", "user", "pw", "srv", "80"}, f.TNcheck),
                                  ({"new", "080", "gw", "user", "pw", "srv", "80"}, f.portcheck),
                                  ({"new", "8080", "gw", "user", "pw", "srv", "8"}, f.portcheck),
                                  ({"web", "8080", "gw", "user", "pw", "srv", "80"}, f.tnexistcheck)}
                     For Each c In cases
                         Fill(LocalBoxes(f), c.Item1)
                         Assert.Equal(c.Item2, ClickAnswering(f.BSave))
                     Next
                     ' A click on another tunnel drops the unsaved row and loads that tunnel
                     Dim webRow = f.DGV_Tunnel.GetRowDisplayRectangle(0, False)
                     ' The press lands five pixels inside the web row's rectangle, so the grid's
                     ' own hit test picks row 0 as a real click would.
                     Raise(f.DGV_Tunnel, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, webRow.X + 5, webRow.Y + 5, 0))
                     ' Waiting until one row is left allows for the unsaved row being dropped
                     ' after the mouse handler returns.
                     WaitFor(Function() Grid(f).Length = 1)
                     Assert.Equal("web", f.TTName.Text)
                     ' The file still holds only the fixture line, which shows that none of the
                     ' refused saves wrote anything.
                     Assert.Equal({"web LPF 8080 127.0.0.1 tmtest " & GatewayPassword & " 127.0.0.1 22"}, SavedTunnels())
                 End Sub)
    End Sub

    <Fact>
    Public Sub AddAndSave_RemoteTunnel_WithTheSameChecks()
        WithForm(Web,
                 Sub(f)
                     ' Index 1 is the remote tab, so Add fills the remote boxes and the remote
                     ' Save and Reset buttons apply.
                     f.Tabs.SelectedIndex = 1
                     f.BAdd.PerformClick()
                     ' The password is left empty here, which the later save refuses as a blank
                     ' field.
                     Fill(RemoteBoxes(f), "back", "9090", "gw", "user", "", "me", "22")
                     Assert.Empty(Answering(AddressOf f.B_Reset_Remote.PerformClick, "OK"))
                     Assert.Equal("", f.T_TN_Remote.Text)
                     Assert.Equal(f.allfieldsblankcheck, ClickAnswering(f.B_Save_Remote))
                     ' A port written in hex form, "0x16", is refused by the port check.
                     Fill(RemoteBoxes(f), "back", "9090", "gw", "user", "pw", "me", "0x16")
                     Assert.Equal(f.portcheck, ClickAnswering(f.B_Save_Remote))
                     Fill(RemoteBoxes(f), "web", "9090", "gw", "user", "pw", "me", "22")
                     Assert.Equal(f.tnexistcheck, ClickAnswering(f.B_Save_Remote))
                     Fill(RemoteBoxes(f), "back", "9090", "gw", "user", "pw", "me", "22")
                     Assert.Equal(f.saveconfirm, ClickAnswering(f.B_Save_Remote, "Yes"))
                     Assert.Equal({"web NOT STARTED L", "back NOT STARTED R"}, Grid(f))
                     ' The new remote tunnel is appended after the existing web entry, at index 1.
                     Assert.Equal("back RPF 9090 gw user pw me 22", SavedTunnels()(1))
                 End Sub)
    End Sub

    <Fact>
    Public Sub AddAndSave_DynamicTunnel_WithItsFiveFields()
        WithForm("",
                 Sub(f)
                     ' Index 2 is the dynamic tab.
                     f.Tabs.SelectedIndex = 2
                     f.BAdd.PerformClick()
                     Fill(DynBoxes(f), "socks", "1080", "gw", "user", "")
                     Assert.Empty(Answering(AddressOf f.B_Reset_Dyn.PerformClick, "OK"))
                     Assert.Equal("", f.T_TN_Dyn.Text)
                     Assert.Equal(f.allfieldsblankcheck, ClickAnswering(f.B_Save_Dyn))
                     ' A space inside the name fails the name check.
                     Fill(DynBoxes(f), "so cks", "1080", "gw", "user", "pw")
                     Assert.Equal(f.TNcheck, ClickAnswering(f.B_Save_Dyn))
                     Fill(DynBoxes(f), "socks", "1080", "gw", "user", "pw")
                     ' Answering No writes nothing, as the empty file shows; the second save
                     ' answered Yes then stores the tunnel.
                     Assert.Equal(f.saveconfirm, ClickAnswering(f.B_Save_Dyn, "No"))
                     Assert.Empty(SavedTunnels())
                     Assert.Equal(f.saveconfirm, ClickAnswering(f.B_Save_Dyn, "Yes"))
                     Assert.Equal({"socks NOT STARTED D"}, Grid(f))
                     Assert.Equal({"socks DF 1080 gw user pw  "}, SavedTunnels())
                 End Sub)
    End Sub

    <Fact>
    Public Sub SelectEditRenameAndReset()
        ' A third tunnel after the one being renamed shows that the rename keeps its place instead
        ' of moving to the end.
        WithForm(Web & Socks & Tunnel("mail", "LPF", 2525),
                 Sub(f)
                     ' Selecting a row switches to the tab for its kind, here the dynamic one.
                     SelectRow(f, 1)
                     Assert.Equal(2, f.Tabs.SelectedIndex)
                     Assert.Equal({"socks", "1080", "127.0.0.1", "tmtest", GatewayPassword}, DynBoxes(f).Select(Function(b) b.Text))
                     ' For a selected tunnel the save button first acts as Edit and only unlocks
                     ' the boxes.
                     f.B_Save_Dyn.PerformClick()
                     Assert.True(f.T_TN_Dyn.Enabled)
                     Fill(DynBoxes(f), "proxy", "1081", "gw", "user", "pw")
                     ' Renaming replaces the entry in place: both the grid and the file keep
                     ' "proxy" at position 1.
                     Assert.Equal(f.saveconfirm, ClickAnswering(f.B_Save_Dyn, "Yes"))
                     Assert.Equal({"web NOT STARTED L", "proxy NOT STARTED D", "mail NOT STARTED L"}, Grid(f))
                     Assert.Equal("proxy DF 1081 gw user pw  ", SavedTunnels()(1))
                     ' Reset during an edit brings back the last saved values, 1081, not blanks.
                     f.B_Save_Dyn.PerformClick()
                     f.T_MCP_Dyn.Text = "2222"
                     f.B_Reset_Dyn.PerformClick()
                     Assert.Equal("1081", f.T_MCP_Dyn.Text)
                     SelectRow(f, 0)
                     Assert.Equal(0, f.Tabs.SelectedIndex)
                     Assert.Equal("8080", f.TLPort.Text)
                     ' The selected mail row has not been started, so Build is on and Stop is off.
                     f.DGV_Tunnel.Rows(2).Selected = True
                     Assert.True(f.BBTunnel.Enabled And Not f.BStop.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub DeleteTheSelectedTunnelsAfterAConfirm()
        WithForm(Web & Back & Socks,
                 Sub(f)
                     ' Two rows that are not next to each other are selected; one confirm deletes
                     ' both, and the file keeps only back.
                     f.DGV_Tunnel.Rows(0).Selected = True
                     f.DGV_Tunnel.Rows(2).Selected = True
                     Assert.Equal(f.deleteconfirm, ClickAnswering(f.BDelete, "Yes"))
                     Assert.Equal({"back NOT STARTED R"}, Grid(f))
                     Assert.Equal({"back"}, SavedTunnels().Select(Function(t) t.Split(" "c)(0)))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Delete_RefusedWhileBuildingOrGood_AlertWhenNothingSelected()
        WithForm(Web,
                 Sub(f)
                     f.DGV_Tunnel.ClearSelection()
                     ' With no row selected, Delete shows an alert and asks no confirmation.
                     Assert.Equal(f.deleteonealert, ClickAnswering(f.BDelete))
                     SelectRow(f, 0)
                     ' Both Building and Ready block the delete with the same alert, and the file
                     ' still holds its one tunnel.
                     For Each shown In {TunnelStatus.Building, TunnelStatus.Ready}
                         f.ModifyControlsAboutStatus("web", shown, "")
                         Assert.Equal(f.deleteBuildingAlert, ClickAnswering(f.BDelete))
                     Next
                     Assert.Single(SavedTunnels())
                 End Sub)
    End Sub

    <Fact>
    Public Sub SaveAs_WritesACopyOfTheTunnelFile()
        Dim copy As String = Path.Combine(Path.GetTempPath(), "copy-" & Guid.NewGuid().ToString("N") & ".xml")
        ' The copy's path is passed to Answering as the reply to the save dialog.
        WithForm(Web & Socks, Sub(f) Assert.Empty(Answering(AddressOf f.MenuItem_SaveAs.PerformClick, copy)))
        ' The copy is read back through XMLHandler, whose entries are string arrays with the name
        ' first.
        Assert.Equal({"web", "socks"}, New XMLHandler(Path.GetDirectoryName(copy), Path.GetFileName(copy)).getTunnels().Cast(Of String()).Select(Function(t) t(0)))
    End Sub

    <Fact>
    Public Sub Import_AddsTheTunnelsRenamingClashingNames()
        Dim other As String = Path.Combine(Path.GetTempPath(), "import-" & Guid.NewGuid().ToString("N") & ".xml")
        ' The import holds a DF tunnel named web, clashing with the existing LPF web, plus back.
        File.WriteAllText(other, "<Tunnels>" & Tunnel("web", "DF", 1081) & Back & "</Tunnels>")
        WithForm(Web,
                 Sub(f)
                     ' Importing twice shows how suffixes count per name: the first run renames
                     ' only web to web_dup1, and the second renames both to web_dup2 and
                     ' back_dup1, each appended in file order.
                     Answering(AddressOf f.MenuItem_ImportFile.PerformClick, other)
                     Answering(AddressOf f.MenuItem_ImportFile.PerformClick, other)
                     Assert.Equal({"web NOT STARTED L", "web_dup1 NOT STARTED D", "back NOT STARTED R", "web_dup2 NOT STARTED D", "back_dup1 NOT STARTED R"}, Grid(f))
                 End Sub)
        Assert.Equal({"web", "web_dup1", "back", "web_dup2", "back_dup1"}, SavedTunnels().Select(Function(t) t.Split(" "c)(0)))
        ' The renamed import keeps its own kind and fields, including the two empty trailing
        ' fields of a dynamic tunnel.
        Assert.Equal("web_dup1 DF 1081 127.0.0.1 tmtest " & GatewayPassword & "  ", SavedTunnels()(1))
    End Sub

    <Fact>
    Public Sub Language_ChineseAfterARestart_AndBackToEnglish()
        ' The settings outlive a form, so Finally puts the language back to English for the tests
        ' that follow.
        Dim settings = Global.TunnelManager.My.MySettings.Default
        Try
            WithForm("",
                     Sub(f)
                         Assert.Equal("中文", f.ToolStripButton_Lan.Text)
                         ' The button offers the other language; clicking it stores "zh" and shows
                         ' lanchange, while the texts only change on the next form, which stands
                         ' for the restart.
                         Assert.Equal(f.lanchange, ClickAnswering(f.ToolStripButton_Lan))
                     End Sub)
            Assert.Equal("zh", settings.language)
            WithForm("",
                     Sub(f)
                         Assert.Equal({"隧道管家", "隧道名称", "English", "编辑"}, {f.Text, f.LTName.Text, f.ToolStripButton_Lan.Text, f.BSave.Text})
                         ' The restart message now comes in Chinese, and this click switches the
                         ' stored setting back to English.
                         Assert.Equal("语言设定将在重启应用后生效!", ClickAnswering(f.ToolStripButton_Lan))
                     End Sub)
            Assert.Equal("", settings.language)
        Finally
            settings.language = ""
        End Try
    End Sub

    <Fact>
    Public Sub ShowPassword_WhileTheEyeButtonIsHeldDown()
        WithForm("",
                 Sub(f)
                     ' Each pair links a tab's eye button to that tab's password box.
                     Dim eyes = {(f.B_Showpass, f.TGSSHSPassword), (f.B_Showpass_remote, f.T_GSSHPWD_Remote), (f.B_Showpwd_Dyn, f.T_PWD_Dyn)}
                     For Each eye In eyes
                         ' Pressing the eye shows the password in plain text, and releasing it
                         ' masks the box again.
                         Raise(eye.Item1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                         Assert.False(eye.Item2.UseSystemPasswordChar)
                         Raise(eye.Item1, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                         Assert.True(eye.Item2.UseSystemPasswordChar)
                     Next
                 End Sub)
    End Sub
End Class
