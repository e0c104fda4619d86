' Manages the main window's list of SSH tunnels: it loads saved tunnels from an XML store into the
' grid at startup, validates and saves local, remote and dynamic forward definitions, and deletes
' selected ones. FormMain_Shown picks the message language, fills the grid through xmlHandler,
' resets all three tabs and starts a background monitor thread. Each save handler checks its tab's
' fields, writes through xmlHandler, then rewrites the selected grid row, while delete removes
' rows from both the grid and the store. The selected grid row is the shared state that ties a
' tab's fields to the record being changed, so the edit and save branches expect a row to be
' selected. A save button's caption also acts as its mode, matched against editbuttonName and
' savebuttonName.
Imports System.Threading
Imports System.Text.RegularExpressions

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Title used by every message box in this file; FormMain_Shown may replace it along with the
    ''' other message strings.
    ''' </summary>
    Public msgboxTitle As String = "Tunnel Manager"
    Public tunnelsInfo As ArrayList = New Collections.ArrayList
    ''' <summary>
    ''' Tunnel definitions are stored in tunnels.xml inside a folder under the current user's temp
    ''' directory.
    ''' </summary>
    Private xmlHandler As New XMLHandler(My.Computer.FileSystem.SpecialDirectories.Temp & "\Tunnel Manager", "tunnels.xml")
    ''' <summary>
    ''' Holds the monitor thread started in FormMain_Shown.
    ''' </summary>
    Private threadPool As ArrayList = New System.Collections.ArrayList
    ''' <summary>
    ''' These captions also act as mode flags. The save handlers compare a button's lowercased Text
    ''' against them, so any caption written to those buttons must come from these fields, or a
    ''' click matches neither case and does nothing.
    ''' </summary>
    Public savebuttonName As String = "Save"
    Public editbuttonName As String = "Edit"
    ''' <summary>
    ''' Validation and prompt texts start in English and are replaced in FormMain_Shown when the
    ''' language setting is "zh".
    ''' </summary>
    Public allfieldsblankcheck As String = "All fields cannot be blank!"
    Public TNcheck As String = "Tunnel Name needs to begin with alphabet and without space and special character!"
    Public portcheck As String = "Port only allows number in lentgh from 2 to 6!"
    Public tnexistcheck As String = "The tunnel name already exists, please rename!"
    Public saveconfirm As String = "Do you want to save the tunnel?"
    Public deleteconfirm As String = "Do you want to delete the tunnels? " + vbNewLine + "The deleted tunnels cannot be restored!"
    Public deleteonealert As String = "Please select one Tunnel to delete!"
    Public lanchange As String = "Please restart the application to make effect!"
    Public cannotimport As String = "Cannot import tunnels from the xml file: "
    Public saveas As String = "Tunnel Manager - Save as..."
    Public selectafile As String = "Tunnel Manager - Please select a file"
    Public closedetailform As String = "Close"
    ''' <summary>
    ''' The pair wraps a tunnel name in double quotes (Chr(34)), so placing a name "web" between
    ''' them reads: The "web" is damaged!
    ''' </summary>
    Public tunnelbreakbefore As String = "The " & Chr(34)
    Public tunnelbreakafter As String = Chr(34) & " is damaged!"
    ''' <summary>
    ''' Ends with a space so that a number can be appended directly after it.
    ''' </summary>
    Public tunnelmax As String = "The number of tunnels built or opened is not allowed more than "

    Public deleteBuildingAlert As String = "You cannot delete a tunnel which is been building/built!"

    Public bcloseName As String = "bclose888"
    Public tboxName As String = "tbox888"

    Public maxOpenedTunnel As Integer = 300

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs once the form is first displayed. The language must be settled before the tab reset
    ''' routines run, because they write editbuttonName onto the save buttons, and the click
    ''' handlers later compare against that same field.
    ''' </summary>
    Private Sub FormMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The "en" and Else branches assign the same values as the field initializers, so any
        ' setting other than "zh" leaves the English texts in place.
        Select Case My.Settings.language
            Case "zh"
                msgboxTitle = "隧道管家"
                savebuttonName = "保存"
                editbuttonName = "编辑"
                allfieldsblankcheck = "所有信息不能为空!"
                TNcheck = "隧道名称要以字母开头，并且不能包含空格和特殊字符!"
                portcheck = "端口长度必须在2到6位之间!"
                tnexistcheck = "隧道名称已经存在，请重新命名!"
                saveconfirm = "是否确认保存此隧道的所有信息?"
                deleteconfirm = "是否确认删除此隧道的所有信息? " + vbNewLine + "删除后将无法复原!"
                deleteonealert = "请先选择一个隧道!"
                lanchange = "语言设定将在重启应用后生效!"
                cannotimport = "无法从该XML文件导入隧道内容："
                saveas = "隧道管家 - 另存为..."
                selectafile = "隧道管家 - 请选择一个文件"
                closedetailform = "关闭"
                tunnelbreakbefore = "隧道 " & Chr(34)
                tunnelbreakafter = Chr(34) & " 信息已被损坏!"
                tunnelmax = "同时建立或打开的隧道数量不能超过 "
                deleteBuildingAlert = "你不能删除一个正在建立或已经建立好的隧道!"

            Case "en"
                savebuttonName = "Save"
                editbuttonName = "Edit"
                msgboxTitle = "Tunnel Manager"
                allfieldsblankcheck = "All fields cannot be blank!"
                TNcheck = "Tunnel Name needs to begin with alphabet and without space and special character!"
                portcheck = "Port only allows number in lentgh from 2 to 6!"
                tnexistcheck = "The tunnel name already exists, please rename!"
                saveconfirm = "Do you want to save the tunnel?"
                deleteconfirm = "Do you want to delete the tunnels? " + vbNewLine + "The deleted tunnels cannot be restored!"
                deleteonealert = "Please select one Tunnel to delete!"
                lanchange = "Please restart the application to make effect!"
                cannotimport = "Cannot import tunnels from the xml file: "
                saveas = "Tunnel Manager - Save as..."
                selectafile = "Tunnel Manager - Please select a file"
                closedetailform = "Close"
                tunnelbreakbefore = "The " & Chr(34)
                tunnelbreakafter = Chr(34) & " is damaged!"
                tunnelmax = "The number of tunnels built or opened is not allowed more than "
                deleteBuildingAlert = "You cannot delete a tunnel which is been building/built!"
            Case Else
                savebuttonName = "Save"
                editbuttonName = "Edit"
                msgboxTitle = "Tunnel Manager"
                allfieldsblankcheck = "All fields cannot be blank!"
                TNcheck = "Tunnel Name needs to begin with alphabet and without space and special character!"
                portcheck = "Port only allows number in lentgh from 2 to 6!"
                tnexistcheck = "The tunnel name already exists, please rename!"
                saveconfirm = "Do you want to save the tunnel?"
                deleteconfirm = "Do you want to delete the tunnels? " + vbNewLine + "The deleted tunnels cannot be restored!"
                deleteonealert = "Please select one Tunnel to delete!"
                lanchange = "Please restart the application to make effect!"
                cannotimport = "Cannot import tunnels from the xml file: "
                saveas = "Tunnel Manager - Save as..."
                selectafile = "Tunnel Manager - Please select a file"
                closedetailform = "Close"
                tunnelbreakbefore = "The " & Chr(34)
                tunnelbreakafter = Chr(34) & " is damaged!"
                tunnelmax = "The number of tunnels built or opened is not allowed more than "
                deleteBuildingAlert = "You cannot delete a tunnel which is been building/built!"
        End Select

        ' Lets the user resize the tunnel name column.
        DGV_Tunnel.Columns(0).Resizable = DataGridViewTriState.[True]

        ' Each returned entry is indexed as (0) for the tunnel name and (1) for its type string;
        ' an empty store adds no rows.
        Dim savedTunnels As ArrayList = xmlHandler.getTunnels()
        If savedTunnels.Count > 0 Then
            For i As Integer = 0 To savedTunnels.Count - 1
                InsertTunnelsTableFromXML(savedTunnels(i)(0), savedTunnels(i)(1))
            Next
        End If


        ' The resets run after the rows are loaded, and each clears the grid selection, so the app
        ' starts with no tunnel selected and every tab empty and read-only.
        initailtestatus()
        initailtestatus_Remote()
        initailtestatus_Dyn()

        ' The thread is kept in threadPool and marked as background, so it does not keep the
        ' process alive after the form closes.
        Dim monitorThread As Thread = New Thread(New ThreadStart(AddressOf MonitorTunnelStatus))
        threadPool.Add(monitorThread)
        monitorThread.IsBackground = True
        monitorThread.Start()

    End Sub

    'save a local forward tunnel into xml 
    Private Sub BSave_Click(sender As Object, e As EventArgs) Handles BSave.Click
        ' The button's caption decides the action: the edit caption switches the tab into editing
        ' and the save caption validates and stores the fields.
        Select Case BSave.Text.ToLower
            Case editbuttonName.ToLower 'edit action
                ' This keeps only the first selected row selected, so the edit applies to exactly
                ' one tunnel.
                Dim selectedRowIndex As Integer = DGV_Tunnel.Rows.IndexOf(DGV_Tunnel.SelectedRows(0))
                DGV_Tunnel.ClearSelection()
                DGV_Tunnel.Rows(selectedRowIndex).Selected = True
                AfterEdit()
            Case savebuttonName.ToLower    'save action
                ' The raw text is read here. Trim is used only for the blank check, so surrounding
                ' spaces in values that pass validation are stored as typed.
                Dim tunnelName As String = TTName.Text
                Dim tunnelLPort As String = TLPort.Text
                Dim tunnelGSSHServer As String = TGSSHServer.Text
                Dim tunnelGSSHUser As String = TGSSHSUser.Text
                Dim tunnelGSSHPassword As String = TGSSHSPassword.Text
                Dim tunnelRServer As String = TRSever.Text
                Dim tunnelRPort As String = TRSPort.Text

                If tunnelName.Trim = "" Or tunnelLPort.Trim = "" Or tunnelGSSHServer.Trim = "" Or tunnelGSSHUser.Trim = "" Or tunnelGSSHPassword.Trim = "" Or tunnelRServer.Trim = "" Or tunnelRPort.Trim = "" Then
                    MsgBox(allfieldsblankcheck, MsgBoxStyle.Information, msgboxTitle)
                    TTName.Focus()
                    Return
                Else
                    ' The name must start with a letter and contain only letters, digits and
                    ' underscores. For example, "web_1" passes, while "1web" and "my tunnel" are
                    ' rejected.
                    If Not Regex.IsMatch(tunnelName, "^[A-Za-z][A-Za-z0-9_]*$") Then
                        MsgBox(TNcheck, MsgBoxStyle.Information, msgboxTitle)
                        TTName.Focus()
                        Return
                    End If
                    ' A port is 2 to 6 digits, cannot start with zero and is at most 65535. For
                    ' example, "22" and "8080" pass, while "8", "080" and "70000" are rejected.
                    If Not Regex.IsMatch(tunnelLPort, "^[1-9]\d{1,5}$") OrElse CInt(tunnelLPort) > 65535 Then
                        MsgBox(portcheck, MsgBoxStyle.Information, msgboxTitle)
                        TLPort.Focus()
                        Return
                    End If
                    ' The remote port must meet the same rule as the local port.
                    If Not Regex.IsMatch(tunnelRPort, "^[1-9]\d{1,5}$") OrElse CInt(tunnelRPort) > 65535 Then
                        MsgBox(portcheck, MsgBoxStyle.Information, msgboxTitle)
                        TRSPort.Focus()
                        Return
                    End If

                    Dim tnexist As Boolean = False
                    ' Rejects a name already used by another row. The selected row's current name
                    ' is excluded, so saving an edited tunnel under its own name passes. For
                    ' example, with rows "db" and "web" and "db" selected, saving as "db" passes
                    ' and saving as "web" is refused.
                    For Each row As DataGridViewRow In DGV_Tunnel.Rows
                        If Not IsNothing(row.Cells(0).Value) Then
                            Dim selectedTN As String = ""
                            If Not IsNothing(DGV_Tunnel.SelectedRows(0).Cells(0).Value) Then
                                selectedTN = DGV_Tunnel.SelectedRows(0).Cells(0).Value.ToString
                            End If
                            Dim tnInList As String = row.Cells(0).Value.ToString
                            If tnInList = tunnelName And Not selectedTN = tunnelName Then
                                tnexist = True
                                MsgBox(tnexistcheck, MsgBoxStyle.Information, msgboxTitle)
                                TTName.Focus()
                                Return
                            End If
                        End If
                    Next

                    ' Nothing is written unless the user confirms; answering No leaves the fields
                    ' as they are for further editing.
                    Dim result = MsgBox(saveconfirm, MsgBoxStyle.YesNo, msgboxTitle)
                    If result = MsgBoxResult.Yes Then
                        Dim selectedRowIndex As Integer = -1
                        ' The selected row is the one being saved, whether it is an existing
                        ' tunnel or a freshly added blank row.
                        selectedRowIndex = DGV_Tunnel.SelectedRows(0).Index
                        Dim selectedTN As String
                        ' The row's previous name tells the store which record to replace; a row
                        ' with no name yet gives an empty string.
                        If IsNothing(DGV_Tunnel.SelectedRows(0).Cells(0).Value) Then
                            selectedTN = ""
                        Else
                            selectedTN = DGV_Tunnel.SelectedRows(0).Cells(0).Value.ToString
                        End If
                        ' The store call comes before the grid update, so the grid changes only
                        ' once the save call has returned without throwing.
                        xmlHandler.saveATunnel(selectedTN, tunnelName, TunnelType.LPF, tunnelLPort, tunnelGSSHServer, tunnelGSSHUser, tunnelGSSHPassword, tunnelRServer, tunnelRPort)
                        ' Puts the new name, the Notstarted status and the type letter of the
                        ' active tab into the same row.
                        UpdateTunnelsTableFromSaveButton(selectedRowIndex, tunnelName)
                        AfterSave()
                    End If
                End If

        End Select

    End Sub


    'save a remote forward tunnel into xml 
    Private Sub B_Save_Remote_Click(sender As Object, e As EventArgs) Handles B_Save_Remote.Click

        ' Mirrors BSave_Click for the remote forward tab, with its own controls and
        ' TunnelType.RPF.
        Select Case B_Save_Remote.Text.ToLower
            Case editbuttonName.ToLower 'edit action
                Dim selectedRowIndex As Integer = DGV_Tunnel.Rows.IndexOf(DGV_Tunnel.SelectedRows(0))
                DGV_Tunnel.ClearSelection()
                DGV_Tunnel.Rows(selectedRowIndex).Selected = True
                AfterEdit_Remote()
            Case savebuttonName.ToLower    'save action
                Dim tunnelName As String = T_TN_Remote.Text
                ' The value from T_RSP_Remote is passed in the same parameter slot that the local
                ' tab uses for its local port.
                Dim tunnelLPort As String = T_RSP_Remote.Text
                Dim tunnelGSSHServer As String = T_GSSHS_Remote.Text
                Dim tunnelGSSHUser As String = T_GSSHSU_remote.Text
                Dim tunnelGSSHPassword As String = T_GSSHPWD_Remote.Text
                Dim tunnelRServer As String = T_MC_Remote.Text
                Dim tunnelRPort As String = T_MCP_Remote.Text

                If tunnelName.Trim = "" Or tunnelLPort.Trim = "" Or tunnelGSSHServer.Trim = "" Or tunnelGSSHUser.Trim = "" Or tunnelGSSHPassword.Trim = "" Or tunnelRServer.Trim = "" Or tunnelRPort.Trim = "" Then
                    MsgBox(allfieldsblankcheck, MsgBoxStyle.Information, msgboxTitle)
                    T_TN_Remote.Focus()
                    Return
                Else
                    If Not Regex.IsMatch(tunnelName, "^[A-Za-z][A-Za-z0-9_]*$") Then
                        MsgBox(TNcheck, MsgBoxStyle.Information, msgboxTitle)
                        T_TN_Remote.Focus()
                        Return
                    End If
                    ' OrElse skips CInt until the regex has passed, so CInt only ever sees 2 to 6
                    ' digits, which always fit in an Integer.
                    If Not Regex.IsMatch(tunnelLPort, "^[1-9]\d{1,5}$") OrElse CInt(tunnelLPort) > 65535 Then
                        MsgBox(portcheck, MsgBoxStyle.Information, msgboxTitle)
                        T_RSP_Remote.Focus()
                        Return
                    End If
                    If Not Regex.IsMatch(tunnelRPort, "^[1-9]\d{1,5}$") OrElse CInt(tunnelRPort) > 65535 Then
                        MsgBox(portcheck, MsgBoxStyle.Information, msgboxTitle)
                        T_MCP_Remote.Focus()
                        Return
                    End If
                    Dim tnexist As Boolean = False
                    For Each row As DataGridViewRow In DGV_Tunnel.Rows
                        If Not IsNothing(row.Cells(0).Value) Then
                            Dim selectedTN As String = ""
                            If Not IsNothing(DGV_Tunnel.SelectedRows(0).Cells(0).Value) Then
                                selectedTN = DGV_Tunnel.SelectedRows(0).Cells(0).Value.ToString
                            End If
                            Dim tnInList As String = row.Cells(0).Value.ToString
                            If tnInList = tunnelName And Not selectedTN = tunnelName Then
                                tnexist = True
                                MsgBox(tnexistcheck, MsgBoxStyle.Information, msgboxTitle)
                                T_TN_Remote.Focus()
                                Return
                            End If
                        End If
                    Next

                    Dim result = MsgBox(saveconfirm, MsgBoxStyle.YesNo, msgboxTitle)
                    If result = MsgBoxResult.Yes Then
                        Dim selectedRowIndex As Integer = -1
                        selectedRowIndex = DGV_Tunnel.SelectedRows(0).Index
                        Dim selectedTN As String
                        If IsNothing(DGV_Tunnel.SelectedRows(0).Cells(0).Value) Then
                            selectedTN = ""
                        Else
                            selectedTN = DGV_Tunnel.SelectedRows(0).Cells(0).Value.ToString
                        End If
                        ' The remote tab's fields are passed in the same order as the local tab's,
                        ' so the store receives the same layout for both types.
                        xmlHandler.saveATunnel(selectedTN, tunnelName, TunnelType.RPF, tunnelLPort, tunnelGSSHServer, tunnelGSSHUser, tunnelGSSHPassword, tunnelRServer, tunnelRPort)
                        UpdateTunnelsTableFromSaveButton(selectedRowIndex, tunnelName)
                        AfterSave_Remote()
                    End If
                End If
        End Select
    End Sub

    'save a dynamic forward tunnel into xml

    Private Sub B_Save_Dyn_Click(sender As Object, e As EventArgs) Handles B_Save_Dyn.Click
        ' Mirrors BSave_Click for the dynamic forward tab, which has one port and no remote
        ' server.
        Select Case B_Save_Dyn.Text.ToLower
            Case editbuttonName.ToLower 'edit action
                Dim selectedRowIndex As Integer = DGV_Tunnel.Rows.IndexOf(DGV_Tunnel.SelectedRows(0))
                DGV_Tunnel.ClearSelection()
                DGV_Tunnel.Rows(selectedRowIndex).Selected = True
                AfterEdit_Dyn()
            Case savebuttonName.ToLower    'save action
                Dim tunnelName As String = T_TN_Dyn.Text
                Dim dynport As String = T_MCP_Dyn.Text
                Dim tunnelGSSHServer As String = T_SSHS_Dyn.Text
                Dim tunnelGSSHUser As String = T_User_Dyn.Text
                Dim tunnelGSSHPassword As String = T_PWD_Dyn.Text


                If tunnelName.Trim = "" Or dynport.Trim = "" Or tunnelGSSHServer.Trim = "" Or tunnelGSSHUser.Trim = "" Or tunnelGSSHPassword.Trim = "" Then
                    MsgBox(allfieldsblankcheck, MsgBoxStyle.Information, msgboxTitle)
                    T_TN_Dyn.Focus()
                    Return
                Else
                    If Not Regex.IsMatch(tunnelName, "^[A-Za-z][A-Za-z0-9_]*$") Then
                        MsgBox(TNcheck, MsgBoxStyle.Information, msgboxTitle)
                        T_TN_Dyn.Focus()
                        Return
                    End If
                    ' Only one port is checked here because a dynamic tunnel has no remote port
                    ' field.
                    If Not Regex.IsMatch(dynport, "^[1-9]\d{1,5}$") OrElse CInt(dynport) > 65535 Then
                        MsgBox(portcheck, MsgBoxStyle.Information, msgboxTitle)
                        T_MCP_Dyn.Focus()
                        Return
                    End If

                    Dim tnexist As Boolean = False
                    For Each row As DataGridViewRow In DGV_Tunnel.Rows
                        If Not IsNothing(row.Cells(0).Value) Then
                            Dim selectedTN As String = ""
                            If Not IsNothing(DGV_Tunnel.SelectedRows(0).Cells(0).Value) Then
                                selectedTN = DGV_Tunnel.SelectedRows(0).Cells(0).Value.ToString
                            End If
                            Dim tnInList As String = row.Cells(0).Value.ToString
                            If tnInList = tunnelName And Not selectedTN = tunnelName Then
                                tnexist = True
                                MsgBox(tnexistcheck, MsgBoxStyle.Information, msgboxTitle)
                                T_TN_Dyn.Focus()
                                Return
                            End If
                        End If
                    Next

                    Dim result = MsgBox(saveconfirm, MsgBoxStyle.YesNo, msgboxTitle)
                    If result = MsgBoxResult.Yes Then
                        Dim selectedRowIndex As Integer = -1
                        selectedRowIndex = DGV_Tunnel.SelectedRows(0).Index
                        Dim selectedTN As String
                        If IsNothing(DGV_Tunnel.SelectedRows(0).Cells(0).Value) Then
                            selectedTN = ""
                        Else
                            selectedTN = DGV_Tunnel.SelectedRows(0).Cells(0).Value.ToString
                        End If
                        ' Empty strings fill the remote server and port slots, so a dynamic tunnel
                        ' keeps the same parameter layout as the other types.
                        xmlHandler.saveATunnel(selectedTN, tunnelName, TunnelType.DF, dynport, tunnelGSSHServer, tunnelGSSHUser, tunnelGSSHPassword, "", "")
                        UpdateTunnelsTableFromSaveButton(selectedRowIndex, tunnelName)
                        AfterSave_Dyn()
                    End If
                End If
        End Select
    End Sub

    'update the tunnels info table
    Private Sub UpdateTunnelsTableFromSaveButton(ByVal indexToUpdate As Integer, ByVal tunnelName As String)
        ' Rewrites a row after a save. Whatever state the tunnel was in before, its status becomes
        ' Notstarted with the idle background colour.
        DGV_Tunnel.Rows(indexToUpdate).Cells(0).Value = tunnelName
        DGV_Tunnel.Rows(indexToUpdate).Cells(1).Value = TunnelStatus.Notstarted
        DGV_Tunnel.Rows(indexToUpdate).Cells(1).Style.BackColor = Color.WhiteSmoke
        ' The type letter comes from the active tab, so the tab order is assumed to be 0 local, 1
        ' remote, 2 dynamic. Any other index leaves column 2 unchanged.
        Select Case Tabs.SelectedIndex
            Case 0
                ' Only the first character of the type value is shown, the same letter
                ' InsertTunnelsTableFromXML writes for loaded tunnels.
                DGV_Tunnel.Rows(indexToUpdate).Cells(2).Value = TunnelType.LPF.Substring(0, 1)
            Case 1
                DGV_Tunnel.Rows(indexToUpdate).Cells(2).Value = TunnelType.RPF.Substring(0, 1)
            Case 2
                DGV_Tunnel.Rows(indexToUpdate).Cells(2).Value = TunnelType.DF.Substring(0, 1)
        End Select
        ' Keeps the saved row selected so the tab stays tied to that tunnel.
        DGV_Tunnel.Rows(indexToUpdate).Selected = True
    End Sub


    'insert the tunnels info table from the xml file
    Private Sub InsertTunnelsTableFromXML(ByVal tunnelName As String, tunnelType As String)
        ' Rows.Add returns the index of the new empty row, which is then filled in.
        Dim indexToUpdate As Integer = DGV_Tunnel.Rows.Add
        DGV_Tunnel.Rows(indexToUpdate).Cells(0).Value = tunnelName
        DGV_Tunnel.Rows(indexToUpdate).Cells(1).Value = TunnelStatus.Notstarted
        DGV_Tunnel.Rows(indexToUpdate).Cells(1).Style.BackColor = Color.WhiteSmoke
        ' Shows only the first letter of the stored type, matching the letters written after a
        ' save.
        DGV_Tunnel.Rows(indexToUpdate).Cells(2).Value = tunnelType.Substring(0, 1)
    End Sub

    'if delete selected button, remove the selected tunnels from the tunnel DGV and xml file.
    Private Sub BDelete_Click(sender As Object, e As EventArgs) Handles BDelete.Click
        'create a DataGridViewSelectedRowCollection contains all selected rows
        Dim selectedRows As DataGridViewSelectedRowCollection = DGV_Tunnel.SelectedRows
        ' Deletes every selected row, but only after all of them pass the status check and the
        ' user confirms.
        If selectedRows.Count > 0 Then
            'check if any of the selected row is building or built. If then, cannot delete to avoid invalid SSH connections
            For Each row As DataGridViewRow In selectedRows
                If Not IsNothing(row.Cells(1).Value) Then
                    ' Only the GetError, Notstarted, NewAdd and Timeout states count as idle. One
                    ' busy row blocks the whole deletion before the confirmation, so no row is
                    ' removed. A row whose status cell is empty is allowed through.
                    If Not (row.Cells(1).Value.ToString = TunnelStatus.GetError Or row.Cells(1).Value.ToString = TunnelStatus.Notstarted Or row.Cells(1).Value.ToString = TunnelStatus.NewAdd Or row.Cells(1).Value.ToString = TunnelStatus.Timeout) Then
                        MsgBox(deleteBuildingAlert, MsgBoxStyle.Information, msgboxTitle)
                        Exit Sub
                    End If
                End If
            Next
            'Confirm with user
            Dim result = MsgBox(deleteconfirm, MsgBoxStyle.YesNo, msgboxTitle)
            If result = MsgBoxResult.Yes Then
                For Each row As DataGridViewRow In selectedRows
                    ' The row object still holds its cell values after removal, so its name can be
                    ' read next and passed to the store.
                    DGV_Tunnel.Rows.RemoveAt(DGV_Tunnel.Rows.IndexOf(row))
                    Dim selectedTN As String = ""
                    If Not IsNothing(row.Cells(0).Value) Then
                        selectedTN = row.Cells(0).Value.ToString
                    End If

                    'remove the selected tunnels from the xml file
                    xmlHandler.removeATunnel(selectedTN)
                Next
                'reset the fields
                Select Case Tabs.SelectedIndex
                    Case 0          'Local Forward
                        initailtestatus()
                    Case 1          'Remote Forward
                        initailtestatus_Remote()
                    Case 2          'Dyn Forward
                        initailtestatus_Dyn()
                End Select

            End If
        Else
            'if no tunnel is selected, alert user
            MsgBox(deleteonealert, MsgBoxStyle.Information, msgboxTitle)
        End If
    End Sub

    ''' <summary>
    ''' Puts the local tab into its idle state: every field is emptied and disabled, and the save
    ''' button shows the edit caption, so its handler would take the edit branch. Unlike
    ''' initailtestatus, the grid selection is left unchanged.
    ''' </summary>
    Public Sub initailTabFields()
        'Buttons and textboxes are set at initial state
        BSave.Text = editbuttonName
        TTName.Text = ""
        TLPort.Text = ""
        TGSSHServer.Text = ""
        TGSSHSUser.Text = ""
        TGSSHSPassword.Text = ""
        TRSever.Text = ""
        TRSPort.Text = ""
        BSave.Enabled = False
        BReset.Enabled = False
        TTName.Enabled = False
        TLPort.Enabled = False
        TGSSHServer.Enabled = False
        TGSSHSUser.Enabled = False
        TGSSHSPassword.Enabled = False
        TRSever.Enabled = False
        TRSPort.Enabled = False
        BBTunnel.Enabled = False
        BStop.Enabled = False
    End Sub

    'initial the tab fields at original
    Public Sub initailtestatus()
        ' Clearing the selection first keeps the emptied fields from being tied to a row that is
        ' still highlighted.
        DGV_Tunnel.ClearSelection()
        'Buttons and textboxes are set at initial state
        BSave.Text = editbuttonName
        TTName.Text = ""
        TLPort.Text = ""
        TGSSHServer.Text = ""
        TGSSHSUser.Text = ""
        TGSSHSPassword.Text = ""
        TRSever.Text = ""
        TRSPort.Text = ""
        BSave.Enabled = False
        BReset.Enabled = False
        TTName.Enabled = False
        TLPort.Enabled = False
        TGSSHServer.Enabled = False
        TGSSHSUser.Enabled = False
        TGSSHSPassword.Enabled = False
        TRSever.Enabled = False
        TRSPort.Enabled = False
        BBTunnel.Enabled = False
        BStop.Enabled = False
    End Sub

    ''' <summary>
    ''' Remote tab counterpart of initailTabFields, leaving the grid selection unchanged.
    ''' </summary>
    Public Sub initailTabFields_Remote()
        'Buttons and textboxes are set at initial state
        B_Save_Remote.Text = editbuttonName
        T_TN_Remote.Text = ""
        T_RSP_Remote.Text = ""
        T_GSSHS_Remote.Text = ""
        T_GSSHSU_remote.Text = ""
        T_GSSHPWD_Remote.Text = ""
        T_MC_Remote.Text = ""
        T_MCP_Remote.Text = ""
        B_Save_Remote.Enabled = False
        B_Reset_Remote.Enabled = False
        T_TN_Remote.Enabled = False
        T_RSP_Remote.Enabled = False
        T_GSSHS_Remote.Enabled = False
        T_GSSHSU_remote.Enabled = False
        T_GSSHPWD_Remote.Enabled = False
        T_MC_Remote.Enabled = False
        T_MCP_Remote.Enabled = False
        B_BT_Remote.Enabled = False
        B_STOP_Remote.Enabled = False
    End Sub

    ''' <summary>
    ''' Remote tab counterpart of initailtestatus, which also clears the grid selection.
    ''' </summary>
    Public Sub initailtestatus_Remote()
        DGV_Tunnel.ClearSelection()
        'Buttons and textboxes are set at initial state
        B_Save_Remote.Text = editbuttonName
        T_TN_Remote.Text = ""
        T_RSP_Remote.Text = ""
        T_GSSHS_Remote.Text = ""
        T_GSSHSU_remote.Text = ""
        T_GSSHPWD_Remote.Text = ""
        T_MC_Remote.Text = ""
        T_MCP_Remote.Text = ""
        B_Save_Remote.Enabled = False
        B_Reset_Remote.Enabled = False
        T_TN_Remote.Enabled = False
        T_RSP_Remote.Enabled = False
        T_GSSHS_Remote.Enabled = False
        T_GSSHSU_remote.Enabled = False
        T_GSSHPWD_Remote.Enabled = False
        T_MC_Remote.Enabled = False
        T_MCP_Remote.Enabled = False
        B_BT_Remote.Enabled = False
        B_STOP_Remote.Enabled = False
    End Sub

    ''' <summary>
    ''' Dynamic tab counterpart of initailTabFields, covering its five fields and leaving the grid
    ''' selection unchanged.
    ''' </summary>
    Public Sub initailTabFields_Dyn()
        'Buttons and textboxes are set at initial state
        B_Save_Dyn.Text = editbuttonName
        T_TN_Dyn.Text = ""
        T_MCP_Dyn.Text = ""
        T_SSHS_Dyn.Text = ""
        T_User_Dyn.Text = ""
        T_PWD_Dyn.Text = ""

        B_Save_Dyn.Enabled = False
        B_Reset_Dyn.Enabled = False
        T_TN_Dyn.Enabled = False
        T_MCP_Dyn.Enabled = False
        T_SSHS_Dyn.Enabled = False
        T_User_Dyn.Enabled = False
        T_PWD_Dyn.Enabled = False
        B_BT_Dyn.Enabled = False
        B_Stop_Dyn.Enabled = False
    End Sub

    ''' <summary>
    ''' Dynamic tab counterpart of initailtestatus, which also clears the grid selection before the
    ''' reset.
    ''' </summary>
    Public Sub initailtestatus_Dyn()
        DGV_Tunnel.ClearSelection()
        'Buttons and textboxes are set at initial state
        B_Save_Dyn.Text = editbuttonName
        T_TN_Dyn.Text = ""
        T_MCP_Dyn.Text = ""
        T_SSHS_Dyn.Text = ""
        T_User_Dyn.Text = ""
        T_PWD_Dyn.Text = ""

        B_Save_Dyn.Enabled = False
        B_Reset_Dyn.Enabled = False
        T_TN_Dyn.Enabled = False
        T_MCP_Dyn.Enabled = False
        T_SSHS_Dyn.Enabled = False
        T_User_Dyn.Enabled = False
        T_PWD_Dyn.Enabled = False
        B_BT_Dyn.Enabled = False
        B_Stop_Dyn.Enabled = False
    End Sub

End Class
