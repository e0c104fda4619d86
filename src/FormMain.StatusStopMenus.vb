' Keeps the tunnel grid, each tunnel's details window and the Build/Stop buttons in step with the
' running tunnels, and handles stopping, form closing, config save-as and import, and small input
' tweaks. The shared list tunnelsInfo ties these together: each entry holds (0) the tunnel name,
' (1) its TunnelHandler, (2) its details Form and (3) the last IsEnd result, and every lookup here
' finds entries by matching the name. MonitorTunnelStatus never returns, so it needs its own
' thread; it reaches the controls through Invoke, which runs ModifyControlsAboutStatus to recolor
' the grid row and fill the details text box. Import renames clashing tunnels before adding them
' to both the grid and the xmlHandler config.
Imports System.IO
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Polls every tunnel in passes. count is read once per pass, so entries added during a pass
    ''' are picked up on the next one. A tunnel that has not ended is polled a second time right
    ''' away, so a running tunnel gets two updates per pass and an ended one gets one.
    ''' </summary>
    Public Sub MonitorTunnelStatus()
        ' There is no exit condition, so the loop ends only when its thread is stopped from
        ' outside.
        While True
            If (tunnelsInfo.Count > 0) Then
                Dim count As Integer = tunnelsInfo.Count
                For ic As Integer = 0 To count - 1
                    ' Invoke blocks until the UI thread has applied the update. The array order
                    ' must match ModifyControlsAboutStatus's parameters: name, status, details.
                    Invoke(New Delegate_ModifyStatus(AddressOf ModifyControlsAboutStatus), {tunnelsInfo(ic)(0), CType(tunnelsInfo(ic)(1), TunnelHandler).getStatus(), CType(tunnelsInfo(ic)(1), TunnelHandler).getOutPut()})
                    tunnelsInfo(ic)(3) = CType(tunnelsInfo(ic)(1), TunnelHandler).IsEnd()
                    If Not tunnelsInfo(ic)(3) Then
                        Invoke(New Delegate_ModifyStatus(AddressOf ModifyControlsAboutStatus), {tunnelsInfo(ic)(0), CType(tunnelsInfo(ic)(1), TunnelHandler).getStatus(), CType(tunnelsInfo(ic)(1), TunnelHandler).getOutPut()})
                        tunnelsInfo(ic)(3) = CType(tunnelsInfo(ic)(1), TunnelHandler).IsEnd()
                    End If
                Next
            End If
            Common.waitTime(2000)
        End While
    End Sub
    ''' <summary>
    ''' Runs on the UI thread when reached through Invoke. Only the first grid row and the first
    ''' tunnelsInfo entry with a matching name are updated, which is why import keeps names unique.
    ''' A name with no row or no entry is skipped.
    ''' </summary>
    Public Sub ModifyControlsAboutStatus(ByVal tunnelname As String, ByVal status As String, ByVal details As String)
        For ir As Integer = 0 To DGV_Tunnel.RowCount - 1
            If DGV_Tunnel.Rows(ir).Cells(0).Value = tunnelname Then
                DGV_Tunnel.Rows(ir).Cells(1).Value = status
                Select Case status
                    Case TunnelStatus.Notstarted()
                        DGV_Tunnel.Rows(ir).Cells(1).Style.BackColor = Color.WhiteSmoke
                    Case TunnelStatus.Building()
                        DGV_Tunnel.Rows(ir).Cells(1).Style.BackColor = Color.Yellow
                    Case TunnelStatus.GetError()
                        DGV_Tunnel.Rows(ir).Cells(1).Style.BackColor = Color.Tomato
                    Case TunnelStatus.Ready()
                        DGV_Tunnel.Rows(ir).Cells(1).Style.BackColor = Color.LightGreen
                    ' An unknown status still sets the text but keeps the previous cell color.
                    Case Else

                End Select
                ' Matching the selection color keeps the status color visible on a selected row
                ' instead of the default highlight.
                DGV_Tunnel.Rows(ir).Cells(1).Style.SelectionBackColor = DGV_Tunnel.Rows(ir).Cells(1).Style.BackColor
                Exit For
            End If
        Next
        For i As Integer = 0 To tunnelsInfo.Count - 1
            If tunnelsInfo(i)(0) = tunnelname Then
                ' Find with False searches only the form's direct children, and msgTB(0) requires
                ' a control named tboxName to be there; an empty result throws.
                Dim msgTB() As Control = CType(tunnelsInfo(i)(2), Form).Controls.Find(tboxName, False)
                CType(msgTB(0), TextBox).Text = details
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Sets one tab's Build and Stop buttons from the selected row. Column 2 holds the tunnel type,
    ''' lowercased here, and picks the pair: "l" uses BBTunnel/BStop, "r" uses
    ''' B_BT_Remote/B_STOP_Remote, "d" uses B_BT_Dyn/B_Stop_Dyn; any other type changes nothing.
    ''' With no selected row nothing changes.
    ''' </summary>
    Public Sub ModifyButtonControlsAboutStatus()
        If (DGV_Tunnel.SelectedRows.Count > 0) Then
            If (Not IsNothing(DGV_Tunnel.SelectedRows(0).Cells(0))) Then
                'If tunnel is build,stop will be true;else false
                Dim isBuild As Boolean = False
                'If tunnel is earse,stop is true ,else false
                Dim isStop As Boolean = False

                Dim selectedTunnelType As String
                ' If no entry matches, or its handler is Nothing, both flags stay False, and the
                ' buttons are left as they are.
                For ic As Integer = 0 To tunnelsInfo.Count - 1
                    If DGV_Tunnel.SelectedRows(0).Cells(0).Value.ToString = tunnelsInfo(ic)(0) Then
                        Dim selectedTunnel As TunnelHandler = CType(tunnelsInfo(ic)(1), TunnelHandler)
                        If (Not IsNothing(selectedTunnel)) Then
                            isBuild = selectedTunnel.getBeginBuid()
                            isStop = selectedTunnel.getBeginStop()
                        End If
                        Exit For
                    End If
                Next
                selectedTunnelType = DGV_Tunnel.SelectedRows(0).Cells(2).Value.ToString.ToLower
                ' When the build and stop flags differ, the buttons follow the status in column 1.
                ' Building or Ready allows only Stop, Error allows only Build, and Notstarted
                ' leaves both buttons as they were. When both flags are set, both buttons are
                ' disabled; when neither is, the tunnel is idle and the buttons stay as they were.
                If (isBuild <> isStop) Then
                    Dim status As String = DGV_Tunnel.SelectedRows(0).Cells(1).Value.ToString
                    Select Case selectedTunnelType
                        Case "l"
                            Select Case status
                                Case TunnelStatus.Building()
                                    BBTunnel.Enabled = False
                                    BStop.Enabled = True
                                Case TunnelStatus.GetError()
                                    BBTunnel.Enabled = True
                                    BStop.Enabled = False
                                Case TunnelStatus.Ready()
                                    BBTunnel.Enabled = False
                                    BStop.Enabled = True
                            End Select
                        Case "r"
                            Select Case status
                                Case TunnelStatus.Building()
                                    B_BT_Remote.Enabled = False
                                    B_STOP_Remote.Enabled = True
                                Case TunnelStatus.GetError()
                                    B_BT_Remote.Enabled = True
                                    B_STOP_Remote.Enabled = False
                                Case TunnelStatus.Ready()
                                    B_BT_Remote.Enabled = False
                                    B_STOP_Remote.Enabled = True
                            End Select
                        Case "d"
                            Select Case status
                                Case TunnelStatus.Building()
                                    B_BT_Dyn.Enabled = False
                                    B_Stop_Dyn.Enabled = True
                                Case TunnelStatus.GetError()
                                    B_BT_Dyn.Enabled = True
                                    B_Stop_Dyn.Enabled = False
                                Case TunnelStatus.Ready()
                                    B_BT_Dyn.Enabled = False
                                    B_Stop_Dyn.Enabled = True
                            End Select
                    End Select

                ElseIf (isBuild And isStop) Then
                    Select Case selectedTunnelType
                        Case "l"
                            BBTunnel.Enabled = False
                            BStop.Enabled = False
                        Case "r"
                            B_BT_Remote.Enabled = False
                            B_STOP_Remote.Enabled = False
                        Case "d"
                            B_BT_Dyn.Enabled = False
                            B_Stop_Dyn.Enabled = False
                    End Select

                ElseIf (isBuild And (Not isStop)) Then
                    Select Case selectedTunnelType
                        Case "l"
                            BBTunnel.Enabled = False
                            BStop.Enabled = True
                        Case "r"
                            B_BT_Remote.Enabled = False
                            B_STOP_Remote.Enabled = True
                        Case "d"
                            B_BT_Dyn.Enabled = False
                            B_Stop_Dyn.Enabled = True
                    End Select

                ElseIf ((Not isBuild) And isStop) Then
                    Select Case selectedTunnelType
                        Case "l"
                            BBTunnel.Enabled = False
                            BStop.Enabled = False
                        Case "r"
                            B_BT_Remote.Enabled = False
                            B_STOP_Remote.Enabled = False
                        Case "d"
                            B_BT_Dyn.Enabled = False
                            B_Stop_Dyn.Enabled = False
                    End Select
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stops the tunnel whose name is in the local tab's name box, not the grid selection. The
    ''' button is disabled first so it can't be clicked again while StopTunnel runs.
    ''' </summary>
    Private Sub BStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BStop.Click
        BStop.Enabled = False
        Dim isStopWell As Boolean = False
        ' There is no Exit For, so every entry with that name is stopped.
        For ic As Integer = 0 To tunnelsInfo.Count - 1
            If tunnelsInfo(ic)(0) = TTName.Text Then
                CType(tunnelsInfo(ic)(1), TunnelHandler).StopTunnel()
                isStopWell = True
            End If
        Next
        ' A match leaves Stop off and turns Build back on; no match re-enables Stop so the user
        ' can retry.
        If isStopWell Then
            BStop.Enabled = False
            BBTunnel.Enabled = True
        Else
            BStop.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as BStop_Click for the remote tab, keyed on T_TN_Remote and its button pair.
    ''' </summary>
    Private Sub B_STOP_Remote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_STOP_Remote.Click
        B_STOP_Remote.Enabled = False
        Dim isStopWell As Boolean = False
        For ic As Integer = 0 To tunnelsInfo.Count - 1
            If tunnelsInfo(ic)(0) = T_TN_Remote.Text Then
                CType(tunnelsInfo(ic)(1), TunnelHandler).StopTunnel()
                isStopWell = True
            End If
        Next
        If isStopWell Then
            B_STOP_Remote.Enabled = False
            B_BT_Remote.Enabled = True
        Else
            B_STOP_Remote.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as BStop_Click for the dynamic tab, keyed on T_TN_Dyn and its button pair.
    ''' </summary>
    Private Sub B_Stop_Dyn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Stop_Dyn.Click
        B_Stop_Dyn.Enabled = False
        Dim isStopWell As Boolean = False
        For ic As Integer = 0 To tunnelsInfo.Count - 1
            If tunnelsInfo(ic)(0) = T_TN_Dyn.Text Then
                CType(tunnelsInfo(ic)(1), TunnelHandler).StopTunnel()
                isStopWell = True
            End If
        Next
        If isStopWell Then
            B_Stop_Dyn.Enabled = False
            B_BT_Dyn.Enabled = True
        Else
            B_Stop_Dyn.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Stops each tunnel and closes each details window before aborting the threads in threadPool.
    ''' </summary>
    Private Sub FormMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim count As Integer = tunnelsInfo.Count - 1
        For ir As Integer = 0 To count
            ' Slots 1 and 2 are checked for Nothing, so an entry without a handler or window is
            ' skipped for that step only.
            If (Not IsNothing(tunnelsInfo(ir)(1))) Then
                With CType(tunnelsInfo(ir)(1), TunnelHandler)
                    .StopTunnel()
                End With

            End If
            If (Not IsNothing(tunnelsInfo(ir)(2))) Then
                With CType(tunnelsInfo(ir)(2), Form)
                    .Close()
                End With

            End If
        Next
        '保证窗口关闭时候进程也关闭
        If Me.threadPool.Count > 0 Then
            For ic As Integer = 0 To Me.threadPool.Count - 1
                ' Each thread gets its own Try, so a failed cast or abort on one doesn't skip the
                ' rest; such exceptions are discarded.
                Try
                    Dim t As Threading.Thread = CType(Me.threadPool(ic), Threading.Thread)
                    If t.IsAlive Then
                        t.Abort()
                    End If
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Assigning the trimmed text raises TextChanged again only if the text changed, and the second
    ''' run finds it already trimmed, so it stops there. A space typed at either end is removed at
    ''' once. Every TextChanged handler below works the same way.
    ''' </summary>
    Private Sub T_TN_Dyn_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles T_TN_Dyn.TextChanged
        T_TN_Dyn.Text = T_TN_Dyn.Text.Trim
    End Sub

    Private Sub T_MCP_Dyn_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles T_MCP_Dyn.TextChanged
        T_MCP_Dyn.Text = T_MCP_Dyn.Text.Trim
    End Sub

    Private Sub T_SSHS_Dyn_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles T_SSHS_Dyn.TextChanged
        T_SSHS_Dyn.Text = T_SSHS_Dyn.Text.Trim
    End Sub

    Private Sub T_User_Dyn_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles T_User_Dyn.TextChanged
        T_User_Dyn.Text = T_User_Dyn.Text.Trim
    End Sub

    ''' <summary>
    ''' Passwords are trimmed like the other boxes, so a password can't keep a leading or trailing
    ''' space; T_GSSHPWD_Remote and TGSSHSPassword below behave the same.
    ''' </summary>
    Private Sub T_PWD_Dyn_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles T_PWD_Dyn.TextChanged
        T_PWD_Dyn.Text = T_PWD_Dyn.Text.Trim
    End Sub

    Private Sub T_TN_Remote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles T_TN_Remote.TextChanged
        T_TN_Remote.Text = T_TN_Remote.Text.Trim
    End Sub

    Private Sub T_RSP_Remote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles T_RSP_Remote.TextChanged
        T_RSP_Remote.Text = T_RSP_Remote.Text.Trim
    End Sub

    Private Sub T_GSSHS_Remote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles T_GSSHS_Remote.TextChanged
        T_GSSHS_Remote.Text = T_GSSHS_Remote.Text.Trim
    End Sub

    Private Sub T_GSSHSU_remote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles T_GSSHSU_remote.TextChanged
        T_GSSHSU_remote.Text = T_GSSHSU_remote.Text.Trim
    End Sub

    Private Sub T_GSSHPWD_Remote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles T_GSSHPWD_Remote.TextChanged
        T_GSSHPWD_Remote.Text = T_GSSHPWD_Remote.Text.Trim
    End Sub

    Private Sub T_MC_Remote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles T_MC_Remote.TextChanged
        T_MC_Remote.Text = T_MC_Remote.Text.Trim
    End Sub

    Private Sub T_MCP_Remote_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles T_MCP_Remote.TextChanged
        T_MCP_Remote.Text = T_MCP_Remote.Text.Trim
    End Sub

    Private Sub TTName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TTName.TextChanged
        TTName.Text = TTName.Text.Trim
    End Sub

    Private Sub TLPort_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TLPort.TextChanged
        TLPort.Text = TLPort.Text.Trim
    End Sub

    Private Sub TGSSHServer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TGSSHServer.TextChanged
        TGSSHServer.Text = TGSSHServer.Text.Trim
    End Sub

    Private Sub TGSSHSUser_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TGSSHSUser.TextChanged
        TGSSHSUser.Text = TGSSHSUser.Text.Trim
    End Sub

    Private Sub TGSSHSPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TGSSHSPassword.TextChanged
        TGSSHSPassword.Text = TGSSHSPassword.Text.Trim
    End Sub

    Private Sub TRSever_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TRSever.TextChanged
        TRSever.Text = TRSever.Text.Trim
    End Sub

    Private Sub TRSPort_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TRSPort.TextChanged
        TRSPort.Text = TRSPort.Text.Trim
    End Sub

    Private Sub DropDownButton_File_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles DropDownButton_File.DropDownOpened
        DropDownButton_File.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Shows the details window of a tunnel when the status column (index 1) is clicked, laying it
    ''' out as a bordered pop-up centered over the main form.
    ''' </summary>
    Private Sub DGV_Tunnel_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Tunnel.CellContentClick
        If (e.ColumnIndex = 1) Then '单元格被点击要检查，如果状态为error则点击弹出错误信息
            Dim clickedTunnel As String = ""
            ' The tunnel comes from the name box of the tab selected in Tabs (0 local, 1 remote, 2
            ' dynamic), not from the clicked row. Any other index leaves the name empty, and an
            ' unmatched name does nothing.
            Select Case Tabs.SelectedIndex
                Case 0
                    clickedTunnel = TTName.Text
                Case 1
                    clickedTunnel = T_TN_Remote.Text
                Case 2
                    clickedTunnel = T_TN_Dyn.Text
            End Select
            For ic As Integer = 0 To tunnelsInfo.Count - 1
                If tunnelsInfo(ic)(0) = clickedTunnel Then
                    Dim f As Form = CType(tunnelsInfo(ic)(2), Form)
                    f.Text = clickedTunnel & " - details"
                    ' Both lookups search only direct children and require controls named
                    ' bcloseName and tboxName to exist.
                    Dim closeButton() As Control = f.Controls.Find(bcloseName, False)
                    Dim msgTB() As Control = f.Controls.Find(tboxName, False)
                    Dim bc As Button = CType(closeButton(0), Button)
                    Dim tb As TextBox = CType(msgTB(0), TextBox)
                    bc.Height = 25
                    bc.Location = New Point(4, 2)
                    bc.FlatStyle = FlatStyle.Flat
                    tb.Width = 500
                    tb.Height = 300
                    ' Puts the text box just under the 25-pixel close button: y = 25 + 3 = 28.
                    tb.Location = New Point(4, bc.Height + 3)
                    tb.Dock = DockStyle.None
                    tb.BorderStyle = BorderStyle.None
                    tb.BackColor = Color.White

                    ' With AutoSize on, the form grows to fit its children, so it spans at least
                    ' the 500x300 text box plus its offsets.
                    f.AutoSize = True
                    ' A gray panel docked to fill the form and sent to the back shows around the
                    ' button and text box as a frame.
                    Dim p As Panel = New Panel
                    f.Controls.Add(p)
                    p.Location = New Point(1, 1)
                    p.BorderStyle = BorderStyle.FixedSingle
                    p.Dock = DockStyle.Fill
                    p.Width = f.Width - 2
                    p.Height = f.Height - 2
                    ' The close button spans the form's width less 8 pixels, forming a bar along
                    ' the top.
                    bc.Width = f.Width - 8
                    p.SendToBack()
                    p.BackColor = Color.LightGray
                    tb.BringToFront()
                    bc.BringToFront()
                    bc.TabIndex = 10
                    bc.TabStop = False
                    tb.TabIndex = 1
                    tb.Focus()
                    f.Refresh()
                    f.Show()
                    ' Centers the window on the main form. Example: main form at X = 100 and 900
                    ' wide, window 520 wide gives X = 100 + (900 - 520) / 2 = 290; Y follows the
                    ' same rule with heights.
                    f.Location = New Point(Me.Location.X + (Me.Width - f.Width) / 2, Me.Location.Y + (Me.Height - f.Height) / 2)
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Copies the text of the current config file, found through xmlHandler.getPath, to the file
    ''' the user picks.
    ''' </summary>
    Private Sub MenuItem_SaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_SaveAs.Click
        Dim SaveFD As New SaveFileDialog
        With SaveFD
            .CheckPathExists = True
            .CheckFileExists = False
            .AddExtension = True
            .DefaultExt = "xml"
            .Filter = "xml files (*.xml)|*.xml"
            .Title = saveas
        End With
        If SaveFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' WriteAllText creates the target or replaces an existing file's contents.
            File.WriteAllText(SaveFD.FileName, IO.File.ReadAllText(xmlHandler.getPath))
        End If
    End Sub

    Private Sub MenuItem_ImportFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_ImportFile.Click
        Dim openfd As New OpenFileDialog
        With openfd
            .CheckPathExists = True
            .CheckFileExists = True
            .AddExtension = True
            .DefaultExt = "xml"
            .Multiselect = False
            .Filter = "xml files (*.xml)|*.xml"
            .Title = selectafile
        End With
        Dim importFile As String
        If openfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The file name is the last path separator ("\" on Windows) segment, and the folder is the
            ' full path with the separator plus that name removed. XMLHandler takes them as separate arguments.
            Dim dir() As String = Strings.Split(openfd.FileName, IO.Path.DirectorySeparatorChar)
            importFile = dir(UBound(dir))
            Dim IMHandle As New XMLHandler(Strings.Replace(openfd.FileName, IO.Path.DirectorySeparatorChar & importFile, ""), importFile)
            Dim hasError As Boolean = False
            Dim xmlTunnels As ArrayList = Nothing
            ' A read failure shows the error after the cannotimport text and imports nothing.
            Try
                xmlTunnels = IMHandle.getTunnels
            Catch ex As Exception
                hasError = True
                MsgBox(cannotimport & ex.Message, MsgBoxStyle.Information, Me.msgboxTitle)
            End Try
            ' A Nothing result also skips the import and the status resets below.
            If Not hasError And Not IsNothing(xmlTunnels) Then
                If xmlTunnels.Count > 0 Then 'read xml of config and insert to datagrid
                    For ic As Integer = 0 To xmlTunnels.Count - 1
                        ' Clearing the selection before each insert keeps an earlier row from
                        ' staying selected while rows are added.
                        Me.DGV_Tunnel.ClearSelection()
                        ' Renames a clashing tunnel to the next "_dup" number and scans the grid
                        ' again for the new candidate. For example, rows "web" and "web_dup1", in
                        ' either order, turn an imported "web" into "web_dup2". This keeps names
                        ' unique for the first-match lookups on tunnelsInfo and the grid.
                        Dim tunnelName As String = xmlTunnels(ic)(0)
                        Dim TN As String = tunnelName
                        Dim id As Integer = 0
                        For ir As Integer = 0 To DGV_Tunnel.Rows.Count - 1
                            If DGV_Tunnel.Rows(ir).Cells(0).Value.ToString = TN Then
                                id += 1
                                TN = tunnelName & "_dup" & id.ToString
                                ' Setting ir to -1 makes Next step it to 0, so the scan restarts
                                ' from the first row. Tracing rows "web_dup1", "web": row 1
                                ' matches "web" giving "web_dup1", the restart matches row 0
                                ' giving "web_dup2", and the next scan finds no match.
                                ir = -1
                            End If
                        Next
                        ' The renamed TN goes to both the grid and the config, so they stay in
                        ' step; fields 1 to 7 are passed through as read.
                        InsertTunnelsTableFromXML(TN, xmlTunnels(ic)(1))   '插入表格一栏
                        xmlHandler.ImportATunnel(TN, CStr(xmlTunnels(ic)(1)), CStr(xmlTunnels(ic)(2)), CStr(xmlTunnels(ic)(3)), CStr(xmlTunnels(ic)(4)), CStr(xmlTunnels(ic)(5)), CStr(xmlTunnels(ic)(6)), CStr(xmlTunnels(ic)(7)))
                    Next
                End If
                ' These resets run after any read without error, even one with zero tunnels.
                Me.initailtestatus()
                Me.initailtestatus_Remote()
                Me.initailtestatus_Dyn()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The button text "中文" selects "zh"; any other text stores an empty language. Only the setting
    ''' is stored and the lanchange message shown; nothing here relabels the form.
    ''' </summary>
    Private Sub ToolStripButton_Lan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_Lan.Click
        Select Case ToolStripButton_Lan.Text.Trim
            Case "中文"
                My.Settings.language = "zh"
            Case Else
                My.Settings.language = ""
        End Select
        MsgBox(lanchange, MsgBoxStyle.Information, Me.msgboxTitle)
    End Sub

    ''' <summary>
    ''' Press-and-hold reveal: the password shows while the mouse button is down and is masked again
    ''' on release; the remote and dynamic pairs below do the same for their boxes.
    ''' </summary>
    Private Sub B_Showpass_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B_Showpass.MouseDown
        TGSSHSPassword.UseSystemPasswordChar = False
    End Sub

    Private Sub B_Showpass_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B_Showpass.MouseUp
        TGSSHSPassword.UseSystemPasswordChar = True
    End Sub

    Private Sub B_Showpass_remote_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B_Showpass_remote.MouseDown
        T_GSSHPWD_Remote.UseSystemPasswordChar = False
    End Sub

    Private Sub B_Showpass_remote_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B_Showpass_remote.MouseUp
        T_GSSHPWD_Remote.UseSystemPasswordChar = True
    End Sub

    Private Sub B_Showpwd_Dyn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B_Showpwd_Dyn.MouseDown
        T_PWD_Dyn.UseSystemPasswordChar = False
    End Sub

    Private Sub B_Showpwd_Dyn_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B_Showpwd_Dyn.MouseUp
        T_PWD_Dyn.UseSystemPasswordChar = True
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
