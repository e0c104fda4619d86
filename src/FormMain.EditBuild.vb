' Manages the tunnel list grid and three tunnel tabs (index 0, 1 and 2, matching TunnelType LPF,
' RPF and DF in LoadOriginalData): it adds blank rows, switches each tab between a locked view
' mode and an editable mode, reloads saved settings and starts tunnels. BAdd adds a row with
' status NewAdd and selects it. The grid's SelectionChanged handler then resets the tabs, or loads
' the selected saved tunnel through LoadOriginalData, and discards an earlier unsaved row. Each
' build handler checks the limit in BeyondMaxOpenTunnel and creates a TunnelHandler from the tab's
' fields. It runs BuildPF on a background thread kept in threadPool and records an entry in
' tunnelsInfo, which BeyondMaxOpenTunnel reads back.
Imports System.Threading

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    'Form events
    Private Sub BAdd_Click(sender As Object, e As EventArgs) Handles BAdd.Click
        ' Clearing first raises SelectionChanged with no row selected, which resets all three tabs
        ' before the new row is added.
        If DGV_Tunnel.SelectedRows.Count > 0 Then DGV_Tunnel.ClearSelection()
        ' Only the fields of the tab now shown are blanked and unlocked. The new grid row has no
        ' name until it is saved elsewhere.
        Select Case Tabs.SelectedIndex
            Case 0
                TTName.Text = ""
                TLPort.Text = ""
                TGSSHServer.Text = ""
                TGSSHSUser.Text = ""
                TGSSHSPassword.Text = ""
                TRSever.Text = ""
                TRSPort.Text = ""
                AfterEdit()
                Dim ind As Integer = DGV_Tunnel.Rows.Add()
                ' The status is written before the row is selected. The SelectionChanged raised by
                ' selecting it therefore already sees NewAdd and skips the reload. Its cleanup
                ' loop then removes any earlier unselected NewAdd row, so only one unsaved row is
                ' left.
                DGV_Tunnel.Rows(ind).Cells(1).Value = TunnelStatus.NewAdd
                DGV_Tunnel.Rows(ind).Selected = True
                ' Sorting by the name column is turned off while the blank row exists, so a header
                ' click cannot move it. This runs after the selection change, so it overrides the
                ' Automatic set at the end of SelectionChanged until the next selection change.
                DGV_Tunnel.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
            ' Same steps as case 0, using the fields and edit-mode routine of the tab at index 1.
            Case 1
                T_TN_Remote.Text = ""
                T_RSP_Remote.Text = ""
                T_GSSHS_Remote.Text = ""
                T_GSSHSU_remote.Text = ""
                T_GSSHPWD_Remote.Text = ""
                T_MC_Remote.Text = ""
                T_MCP_Remote.Text = ""
                AfterEdit_Remote()
                Dim ind As Integer = DGV_Tunnel.Rows.Add()
                DGV_Tunnel.Rows(ind).Cells(1).Value = TunnelStatus.NewAdd
                DGV_Tunnel.Rows(ind).Selected = True
                DGV_Tunnel.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
            ' Same steps again for the tab at index 2, which has five fields instead of seven.
            Case 2
                T_TN_Dyn.Text = ""
                T_MCP_Dyn.Text = ""
                T_SSHS_Dyn.Text = ""
                T_User_Dyn.Text = ""
                T_PWD_Dyn.Text = ""
                AfterEdit_Dyn()
                Dim ind As Integer = DGV_Tunnel.Rows.Add()
                DGV_Tunnel.Rows(ind).Cells(1).Value = TunnelStatus.NewAdd
                DGV_Tunnel.Rows(ind).Selected = True
                DGV_Tunnel.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        End Select
    End Sub

    ''' <summary>
    ''' Puts the tab at index 0 into view mode. Fields are locked, the save button is relabelled
    ''' with editbuttonName so it acts as the edit toggle, reset is off and build is on. The stop
    ''' button is left as it was, so status-based code decides it.
    ''' </summary>
    Public Sub AfterSave()
        BSave.Text = editbuttonName
        BSave.Enabled = True
        BReset.Enabled = False
        TTName.Enabled = False
        TLPort.Enabled = False
        TGSSHServer.Enabled = False
        TGSSHSUser.Enabled = False
        TGSSHSPassword.Enabled = False
        TRSever.Enabled = False
        TRSPort.Enabled = False
        BBTunnel.Enabled = True
    End Sub

    ''' <summary>
    ''' Edit mode, the inverse of AfterSave. Fields open, the save button shows savebuttonName, and
    ''' both build and stop are disabled, so a tunnel cannot be started or stopped from half-edited
    ''' values.
    ''' </summary>
    Public Sub AfterEdit()
        BSave.Text = savebuttonName
        BSave.Enabled = True
        BReset.Enabled = True
        TTName.Enabled = True
        TLPort.Enabled = True
        TGSSHServer.Enabled = True
        TGSSHSUser.Enabled = True
        TGSSHSPassword.Enabled = True
        TRSever.Enabled = True
        TRSPort.Enabled = True
        BBTunnel.Enabled = False
        BStop.Enabled = False
    End Sub

    ''' <summary>
    ''' The view mode of AfterSave, applied to the controls of the tab at index 1. Its stop button
    ''' is likewise left unchanged.
    ''' </summary>
    Public Sub AfterSave_Remote()
        B_Save_Remote.Text = editbuttonName
        B_Save_Remote.Enabled = True
        B_Reset_Remote.Enabled = False
        T_TN_Remote.Enabled = False
        T_RSP_Remote.Enabled = False
        T_GSSHS_Remote.Enabled = False
        T_GSSHSU_remote.Enabled = False
        T_GSSHPWD_Remote.Enabled = False
        T_MC_Remote.Enabled = False
        T_MCP_Remote.Enabled = False
        B_BT_Remote.Enabled = True
    End Sub

    ''' <summary>
    ''' The edit mode of AfterEdit, applied to the tab at index 1. Build and stop for that tab are
    ''' both disabled.
    ''' </summary>
    Public Sub AfterEdit_Remote()
        B_Save_Remote.Text = savebuttonName
        B_Save_Remote.Enabled = True
        B_Reset_Remote.Enabled = True
        T_TN_Remote.Enabled = True
        T_RSP_Remote.Enabled = True
        T_GSSHS_Remote.Enabled = True
        T_GSSHSU_remote.Enabled = True
        T_GSSHPWD_Remote.Enabled = True
        T_MC_Remote.Enabled = True
        T_MCP_Remote.Enabled = True
        B_BT_Remote.Enabled = False
        B_STOP_Remote.Enabled = False
    End Sub

    ''' <summary>
    ''' View mode for the tab at index 2, following the same pattern with its five fields.
    ''' </summary>
    Public Sub AfterSave_Dyn()
        B_Save_Dyn.Text = editbuttonName
        B_Save_Dyn.Enabled = True
        B_Reset_Dyn.Enabled = False
        T_TN_Dyn.Enabled = False
        T_MCP_Dyn.Enabled = False
        T_SSHS_Dyn.Enabled = False
        T_User_Dyn.Enabled = False
        T_PWD_Dyn.Enabled = False
        B_BT_Dyn.Enabled = True
    End Sub

    ''' <summary>
    ''' Edit mode for the tab at index 2. Its build and stop buttons are disabled while the fields
    ''' are open.
    ''' </summary>
    Public Sub AfterEdit_Dyn()
        B_Save_Dyn.Text = savebuttonName
        B_Save_Dyn.Enabled = True
        B_Reset_Dyn.Enabled = True
        T_TN_Dyn.Enabled = True
        T_MCP_Dyn.Enabled = True
        T_SSHS_Dyn.Enabled = True
        T_User_Dyn.Enabled = True
        T_PWD_Dyn.Enabled = True
        B_BT_Dyn.Enabled = False
        B_Stop_Dyn.Enabled = False
    End Sub

    ''' <summary>
    ''' Drives tab state from the grid selection. With no selection, all tabs are reset. A selected
    ''' row whose status is set and is not NewAdd locks all three tabs, and reloads saved data if
    ''' the row has a name. A NewAdd row skips both branches, so the blank editable fields from BAdd
    ''' stay as they are.
    ''' </summary>
    Private Sub DGV_Tunnel_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Tunnel.SelectionChanged
        If DGV_Tunnel.SelectedRows.Count = 0 Then
            initailtestatus()
            initailtestatus_Remote()
            initailtestatus_Dyn()
        ElseIf Not IsNothing(DGV_Tunnel.SelectedRows(0).Cells(1).Value) And Not DGV_Tunnel.SelectedRows(0).Cells(1).Value = TunnelStatus.NewAdd Then
            ' All three tabs are cleared and locked first. LoadOriginalData then fills and
            ' switches to only the tab that matches the stored type.
            initailTabFields()
            AfterSave()
            initailTabFields_Remote()
            AfterSave_Remote()
            initailTabFields_Dyn()
            AfterSave_Dyn()
            ' A row with an empty name has nothing to look up, so the tabs stay cleared and
            ' locked.
            If Not DGV_Tunnel.SelectedRows(0).Cells(0).Value = "" Then
                Dim tunnelname As String = DGV_Tunnel.SelectedRows(0).Cells(0).Value
                ' The status cell keeps its normal back colour when selected, so a colour set for
                ' its status stays visible instead of the selection highlight.
                DGV_Tunnel.SelectedRows(0).Cells(1).Style.SelectionForeColor = Color.Black
                DGV_Tunnel.SelectedRows(0).Cells(1).Style.SelectionBackColor = DGV_Tunnel.SelectedRows(0).Cells(1).Style.BackColor
                LoadOriginalData(tunnelname)
                ModifyButtonControlsAboutStatus()
            End If
        End If
        ' Only the first unselected NewAdd row is removed. Exit For is needed because the upper
        ' bound is fixed when the loop starts. The removal waits until the grid has finished the
        ' selection change that raised this event, which may still read the row.
        For ind As Integer = 0 To DGV_Tunnel.Rows.Count - 1
            If DGV_Tunnel.Rows(ind).Cells(1).Value = TunnelStatus.NewAdd And Not DGV_Tunnel.Rows(ind).Cells(1).Selected Then
                Dim newRow As DataGridViewRow = DGV_Tunnel.Rows(ind)
                BeginInvoke(Sub() If Not IsNothing(newRow.DataGridView) Then DGV_Tunnel.Rows.Remove(newRow))
                Exit For
            End If
        Next
        ' Sorting is allowed again on every selection change, undoing the NotSortable set when a
        ' row was added.
        DGV_Tunnel.Columns(0).SortMode = DataGridViewColumnSortMode.Automatic
    End Sub

    ''' <summary>
    ''' With exactly one saved row selected, the saved settings are reloaded by that row's name.
    ''' Otherwise, as for a new row that has no name yet, the local fields are cleared and reopened
    ''' for editing.
    ''' </summary>
    Private Sub BReset_Click(sender As Object, e As EventArgs) Handles BReset.Click
        If DGV_Tunnel.SelectedRows.Count = 1 AndAlso Not IsNothing(DGV_Tunnel.SelectedRows(0).Cells(0).Value) Then
            ' LoadOriginalData picks the tab from the stored tunnel type, so a reset can also
            ' switch the visible tab.
            LoadOriginalData(DGV_Tunnel.SelectedRows(0).Cells(0).Value)
        Else
            TTName.Text = ""
            TLPort.Text = ""
            TGSSHServer.Text = ""
            TGSSHSUser.Text = ""
            TGSSHSPassword.Text = ""
            TRSever.Text = ""
            TRSPort.Text = ""
            AfterEdit()
        End If
    End Sub

    ''' <summary>
    ''' Same rule as BReset_Click, applied to the fields of the tab at index 1. A reload still goes
    ''' to whichever tab matches the stored type.
    ''' </summary>
    Private Sub B_Reset_Remote_Click(sender As Object, e As EventArgs) Handles B_Reset_Remote.Click
        If DGV_Tunnel.SelectedRows.Count = 1 AndAlso Not IsNothing(DGV_Tunnel.SelectedRows(0).Cells(0).Value) Then
            LoadOriginalData(DGV_Tunnel.SelectedRows(0).Cells(0).Value)
        Else
            T_TN_Remote.Text = ""
            T_RSP_Remote.Text = ""
            T_GSSHS_Remote.Text = ""
            T_GSSHSU_remote.Text = ""
            T_GSSHPWD_Remote.Text = ""
            T_MC_Remote.Text = ""
            T_MCP_Remote.Text = ""
            AfterEdit_Remote()
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the tab at index 2. A row with no name only blanks and reopens these five
    ''' fields.
    ''' </summary>
    Private Sub B_Reset_Dyn_Click(sender As Object, e As EventArgs) Handles B_Reset_Dyn.Click
        If DGV_Tunnel.SelectedRows.Count = 1 AndAlso Not IsNothing(DGV_Tunnel.SelectedRows(0).Cells(0).Value) Then
            LoadOriginalData(DGV_Tunnel.SelectedRows(0).Cells(0).Value)
        Else
            T_TN_Dyn.Text = ""
            T_MCP_Dyn.Text = ""
            T_SSHS_Dyn.Text = ""
            T_User_Dyn.Text = ""
            T_PWD_Dyn.Text = ""
            AfterEdit_Dyn()
        End If
    End Sub

    ''' <summary>
    ''' Reads a saved tunnel by name from xmlHandler.getATunnel. Nothing means it is not stored, and
    ''' only a message is shown. Element 0 is the TunnelType and selects the tab. The other elements
    ''' fill that tab's fields in a fixed order, and the buttons are then set from the grid row's
    ''' status.
    ''' </summary>
    Public Sub LoadOriginalData(tunnelname As String)
        Dim data As String() = xmlHandler.getATunnel(tunnelname)
        If IsNothing(data) Then
            MsgBox(tunnelbreakbefore & tunnelname & tunnelbreakafter, MsgBoxStyle.Information, msgboxTitle)
        Else
            Select Case data(0)
                Case TunnelType.LPF
                    ' The tab is selected first, and then the tab at index 1 is reset through
                    ' initailTabFields_Remote, so old values do not linger there.
                    Tabs.SelectedIndex = 0
                    initailTabFields_Remote()
                    TTName.Text = tunnelname
                    ' Elements 1 to 6 go to TLPort through TRSPort. BBTunnel_Click reads those
                    ' fields in the same order into the TunnelHandler constructor.
                    TLPort.Text = data(1)
                    TGSSHServer.Text = data(2)
                    TGSSHSUser.Text = data(3)
                    TGSSHSPassword.Text = data(4)
                    TRSever.Text = data(5)
                    TRSPort.Text = data(6)
                    ' Finds the grid row with this name. Notstarted and GetError enable build,
                    ' save and reset and disable stop. Building and Ready do the reverse. Any
                    ' other status, such as NewAdd, leaves the buttons as they were.
                    For rowind As Integer = 0 To DGV_Tunnel.RowCount - 1
                        If DGV_Tunnel.Rows(rowind).Cells(0).Value = tunnelname Then
                            Select Case DGV_Tunnel.Rows(rowind).Cells(1).Value
                                Case TunnelStatus.Notstarted
                                    BBTunnel.Enabled = True
                                    BStop.Enabled = False
                                    BSave.Enabled = True
                                    BReset.Enabled = True
                                Case TunnelStatus.GetError
                                    BBTunnel.Enabled = True
                                    BStop.Enabled = False
                                    BSave.Enabled = True
                                    BReset.Enabled = True
                                Case TunnelStatus.Building
                                    BBTunnel.Enabled = False
                                    BStop.Enabled = True
                                    BSave.Enabled = False
                                    BReset.Enabled = False
                                Case TunnelStatus.Ready
                                    BBTunnel.Enabled = False
                                    BStop.Enabled = True
                                    BSave.Enabled = False
                                    BReset.Enabled = False
                            End Select
                            ' The loop stops at the first match, so if names repeat, only the
                            ' first row's status counts.
                            Exit For
                        End If
                    Next
                Case TunnelType.RPF
                    Tabs.SelectedIndex = 1
                    ' For this type, the tab at index 0 is the one reset through initailTabFields.
                    initailTabFields()
                    T_TN_Remote.Text = tunnelname
                    ' Same six positions as the LPF case. B_BT_Remote_Click reads these fields in
                    ' this order, and it parses the value of element 1 as an integer.
                    T_RSP_Remote.Text = data(1)
                    T_GSSHS_Remote.Text = data(2)
                    T_GSSHSU_remote.Text = data(3)
                    T_GSSHPWD_Remote.Text = data(4)
                    T_MC_Remote.Text = data(5)
                    T_MCP_Remote.Text = data(6)
                    For rowind As Integer = 0 To DGV_Tunnel.RowCount - 1
                        If DGV_Tunnel.Rows(rowind).Cells(0).Value = tunnelname Then
                            Select Case DGV_Tunnel.Rows(rowind).Cells(1).Value
                                Case TunnelStatus.Notstarted
                                    B_BT_Remote.Enabled = True
                                    B_STOP_Remote.Enabled = False
                                    B_Save_Remote.Enabled = True
                                    B_Reset_Remote.Enabled = True
                                Case TunnelStatus.GetError
                                    B_BT_Remote.Enabled = True
                                    B_STOP_Remote.Enabled = False
                                    B_Save_Remote.Enabled = True
                                    B_Reset_Remote.Enabled = True
                                Case TunnelStatus.Building
                                    B_BT_Remote.Enabled = False
                                    B_STOP_Remote.Enabled = True
                                    B_Save_Remote.Enabled = False
                                    B_Reset_Remote.Enabled = False
                                Case TunnelStatus.Ready
                                    B_BT_Remote.Enabled = False
                                    B_STOP_Remote.Enabled = True
                                    B_Save_Remote.Enabled = False
                                    B_Reset_Remote.Enabled = False
                            End Select
                            Exit For
                        End If
                    Next
                Case TunnelType.DF
                    Tabs.SelectedIndex = 2
                    ' DF records use only elements 1 to 4. This tab's own fields are reset right
                    ' before they are filled.
                    initailTabFields_Dyn()
                    T_TN_Dyn.Text = tunnelname
                    T_MCP_Dyn.Text = data(1)
                    T_SSHS_Dyn.Text = data(2)
                    T_User_Dyn.Text = data(3)
                    T_PWD_Dyn.Text = data(4)
                    For rowind As Integer = 0 To DGV_Tunnel.RowCount - 1
                        If DGV_Tunnel.Rows(rowind).Cells(0).Value = tunnelname Then
                            Select Case DGV_Tunnel.Rows(rowind).Cells(1).Value
                                Case TunnelStatus.Notstarted
                                    B_BT_Dyn.Enabled = True
                                    B_Stop_Dyn.Enabled = False
                                    B_Save_Dyn.Enabled = True
                                    B_Reset_Dyn.Enabled = True
                                Case TunnelStatus.GetError
                                    B_BT_Dyn.Enabled = True
                                    B_Stop_Dyn.Enabled = False
                                    B_Save_Dyn.Enabled = True
                                    B_Reset_Dyn.Enabled = True
                                Case TunnelStatus.Building
                                    B_BT_Dyn.Enabled = False
                                    B_Stop_Dyn.Enabled = True
                                    B_Save_Dyn.Enabled = False
                                    B_Reset_Dyn.Enabled = False
                                Case TunnelStatus.Ready
                                    B_BT_Dyn.Enabled = False
                                    B_Stop_Dyn.Enabled = True
                                    B_Save_Dyn.Enabled = False
                                    B_Reset_Dyn.Enabled = False
                            End Select
                            Exit For
                        End If
                    Next

            End Select

        End If
    End Sub

    ''' <summary>
    ''' Counts tunnelsInfo entries whose handler has not ended, and reports whether one more would
    ''' pass maxOpenedTunnel. With maxOpenedTunnel at 3 and three running, 3 + 1 &gt; 3 gives True
    ''' and the build is refused. With two running, 3 &gt; 3 is False. Null entries and entries
    ''' without a handler are not counted.
    ''' </summary>
    Public Function BeyondMaxOpenTunnel() As Boolean
        Dim count As Integer = 0
        If Not IsNothing(tunnelsInfo) Then
            For t As Integer = 0 To tunnelsInfo.Count - 1
                If Not IsNothing(tunnelsInfo(t)) Then
                    If Not IsNothing(tunnelsInfo(t)(1)) Then
                        If Not CType(tunnelsInfo(t)(1), TunnelHandler).IsEnd Then
                            count += 1
                        End If
                    End If
                End If
            Next
        End If
        Return (count + 1 > maxOpenedTunnel)
    End Function

    Private Sub BBTunnel_Click(sender As Object, e As EventArgs) Handles BBTunnel.Click
        If BeyondMaxOpenTunnel() Then
            MsgBox(tunnelmax & maxOpenedTunnel.ToString, MsgBoxStyle.Information, msgboxTitle)
            Return
        End If
        ' Build is disabled before any work, so a second click cannot start another thread for the
        ' same fields.
        BBTunnel.Enabled = False
        Dim tunnelname As String = TTName.Text
        Dim lh_port As String = TLPort.Text
        Dim sshs As String = TGSSHServer.Text
        Dim user As String = TGSSHSUser.Text
        Dim pwd As String = TGSSHSPassword.Text
        Dim rs_server As String = TRSever.Text
        Dim rs_port As String = TRSPort.Text
        ' Both branches build the tunnel the same way. The second branch first stops and drops an
        ' earlier entry with the same name.
        If tunnelsInfo.Count < 1 Then
            'initial the first tunnel 
            Dim tunnel As New TunnelHandler(lh_port, sshs, user, pwd, rs_server, rs_port)
            ' BuildPF runs on a background thread, which does not keep the process alive at exit.
            ' The thread is also kept in threadPool.
            Dim buildThread As New Thread(AddressOf tunnel.BuildPF)
            threadPool.Add(buildThread)
            buildThread.IsBackground = True
            ' Entry layout: 0 is the name, 1 the TunnelHandler, 2 a hidden detail form, and 3 a
            ' Boolean that starts as False.
            tunnelsInfo.Add(New Object() {tunnelname, tunnel, generateStatusDetailForm, False})
            buildThread.Start()
        Else
            ' An entry is stopped and removed only if it has this name and its element 3 is True.
            ' Exit For is needed because removing shrinks the list the loop indexes. Same-name
            ' entries whose element 3 is False stay, and the new entry is added beside them.
            For t As Integer = 0 To tunnelsInfo.Count - 1
                If tunnelsInfo(t)(0) = tunnelname And tunnelsInfo(t)(3) = True Then
                    CType(tunnelsInfo(t)(1), TunnelHandler).StopTunnel()
                    ' The name is blanked before removal, so any code still holding this array no
                    ' longer matches it by name.
                    tunnelsInfo(t)(0) = ""
                    tunnelsInfo.Remove(tunnelsInfo(t))
                    Exit For
                End If
            Next
            Dim tunnel As New TunnelHandler(lh_port, sshs, user, pwd, rs_server, rs_port)
            Dim buildThread As New Thread(AddressOf tunnel.BuildPF)
            threadPool.Add(buildThread)
            buildThread.IsBackground = True
            tunnelsInfo.Add(New Object() {tunnelname, tunnel, generateStatusDetailForm(), False})
            buildThread.Start()
        End If
        ' Stop is enabled as soon as the thread starts, before BuildPF has finished.
        BStop.Enabled = True
    End Sub

    ''' <summary>
    ''' Same flow as BBTunnel_Click for the tab at index 1. Here the first port text goes through
    ''' Integer.Parse, which throws FormatException on empty or non-numeric text.
    ''' </summary>
    Private Sub B_BT_Remote_Click(sender As Object, e As EventArgs) Handles B_BT_Remote.Click
        If BeyondMaxOpenTunnel() Then
            MsgBox(tunnelmax & maxOpenedTunnel.ToString, MsgBoxStyle.Information, msgboxTitle)
            Return
        End If
        B_BT_Remote.Enabled = False
        Dim tunnelname As String = T_TN_Remote.Text
        Dim lh_port As String = T_RSP_Remote.Text
        Dim sshs As String = T_GSSHS_Remote.Text
        Dim user As String = T_GSSHSU_remote.Text
        Dim pwd As String = T_GSSHPWD_Remote.Text
        Dim rs_server As String = T_MC_Remote.Text
        Dim rs_port As String = T_MCP_Remote.Text
        If tunnelsInfo.Count < 1 Then
            'initial the first tunnel 
            Dim tunnel As New TunnelHandler(Integer.Parse(lh_port), sshs, user, pwd, rs_server, rs_port)
            Dim buildThread As New Thread(AddressOf tunnel.BuildPF)
            threadPool.Add(buildThread)
            buildThread.IsBackground = True
            tunnelsInfo.Add(New Object() {tunnelname, tunnel, generateStatusDetailForm, False})
            buildThread.Start()
        Else
            For t As Integer = 0 To tunnelsInfo.Count - 1
                If tunnelsInfo(t)(0) = tunnelname And tunnelsInfo(t)(3) = True Then
                    CType(tunnelsInfo(t)(1), TunnelHandler).StopTunnel()
                    tunnelsInfo(t)(0) = ""
                    tunnelsInfo.Remove(tunnelsInfo(t))
                    Exit For
                End If
            Next
            Dim tunnel As New TunnelHandler(Integer.Parse(lh_port), sshs, user, pwd, rs_server, rs_port)
            Dim buildThread As New Thread(AddressOf tunnel.BuildPF)
            threadPool.Add(buildThread)
            buildThread.IsBackground = True
            tunnelsInfo.Add(New Object() {tunnelname, tunnel, generateStatusDetailForm, False})
            buildThread.Start()
        End If
        B_STOP_Remote.Enabled = True
    End Sub

    ''' <summary>
    ''' Same flow for the tab at index 2. It reads four fields and uses the four-argument
    ''' TunnelHandler constructor, with the port parsed as in B_BT_Remote_Click.
    ''' </summary>
    Private Sub B_BT_Dyn_Click(sender As Object, e As EventArgs) Handles B_BT_Dyn.Click
        If BeyondMaxOpenTunnel() Then
            MsgBox(tunnelmax & maxOpenedTunnel.ToString, MsgBoxStyle.Information, msgboxTitle)
            Return
        End If
        B_BT_Dyn.Enabled = False
        Dim tunnelname As String = T_TN_Dyn.Text
        Dim lh_port As String = T_MCP_Dyn.Text
        Dim sshs As String = T_SSHS_Dyn.Text
        Dim user As String = T_User_Dyn.Text
        Dim pwd As String = T_PWD_Dyn.Text
        If tunnelsInfo.Count < 1 Then
            'initial the first tunnel 
            Dim tunnel As New TunnelHandler(Integer.Parse(lh_port), sshs, user, pwd)
            Dim buildThread As New Thread(AddressOf tunnel.BuildPF)
            threadPool.Add(buildThread)
            buildThread.IsBackground = True
            tunnelsInfo.Add(New Object() {tunnelname, tunnel, generateStatusDetailForm, False})
            buildThread.Start()
        Else
            For t As Integer = 0 To tunnelsInfo.Count - 1
                If tunnelsInfo(t)(0) = tunnelname And tunnelsInfo(t)(3) = True Then
                    CType(tunnelsInfo(t)(1), TunnelHandler).StopTunnel()
                    tunnelsInfo(t)(0) = ""
                    tunnelsInfo.Remove(tunnelsInfo(t))
                    Exit For
                End If
            Next
            Dim tunnel As New TunnelHandler(Integer.Parse(lh_port), sshs, user, pwd)
            Dim buildThread As New Thread(AddressOf tunnel.BuildPF)
            threadPool.Add(buildThread)
            buildThread.IsBackground = True
            tunnelsInfo.Add(New Object() {tunnelname, tunnel, generateStatusDetailForm, False})
            buildThread.Start()
        End If
        B_Stop_Dyn.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds one detail window per tunnel. It is stored in element 2 of the entry and is not shown
    ''' here. With ControlBox off there is no title-bar close, so the top-docked button is the only
    ''' way to dismiss it. The button and text box carry the names bcloseName and tboxName, so other
    ''' code can find them in the form's Controls.
    ''' </summary>
    Private Function generateStatusDetailForm() As Form
        Dim f As New Form
        f.FormBorderStyle = FormBorderStyle.FixedToolWindow
        f.ControlBox = False
        f.Text = "Details"
        f.StartPosition = FormStartPosition.CenterParent
        Dim b As New Button
        ' All detail forms share one handler, which works out the form to hide from the sender.
        AddHandler b.Click, AddressOf bt_click
        f.Controls.Add(b)
        b.Text = closedetailform
        b.Font = New Font("Microsoft YaHei UI", 9, FontStyle.Bold)
        b.TextAlign = ContentAlignment.MiddleCenter
        b.BackColor = Color.DeepSkyBlue
        b.ForeColor = Color.Black
        b.FlatAppearance.BorderSize = 0
        b.Dock = DockStyle.Top
        b.Name = bcloseName
        Dim tb As New System.Windows.Forms.TextBox
        f.Controls.Add(tb)
        ' The box is read-only and multi-line, with no word wrap and both scroll bars, so long
        ' lines scroll sideways instead of wrapping.
        tb.ReadOnly = True
        tb.BorderStyle = BorderStyle.FixedSingle
        tb.Multiline = True
        tb.WordWrap = False
        tb.ScrollBars = ScrollBars.Both
        tb.Name = tboxName
        tb.BackColor = Color.White
        tb.Font = New Font("Calibri", 11, FontStyle.Regular)
        f.ShowInTaskbar = False
        f.ShowIcon = False
        Return f
    End Function

    ''' <summary>
    ''' The button's Parent is its detail form. Hide keeps that form and its text alive so it can be
    ''' shown again, whereas Close on a modeless form would dispose it.
    ''' </summary>
    Private Sub bt_click(sender As Object, e As EventArgs)
        CType(sender, System.Windows.Forms.Button).Parent.Hide()
    End Sub
End Class
