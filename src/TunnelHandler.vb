Imports System.Text.RegularExpressions

''' <summary>
''' Runs one SSH tunnel by starting the bundled client as a child process, polling its merged log
''' against patterns built for the tunnel kind, and publishing status and output through getter
''' methods. A constructor picks the tunnel kind, then BuildPF or BuildRemotePF blocks until the
''' tunnel ends, while StopTunnel may run meanwhile from an event handled during the build's waits.
''' </summary>
Public Class TunnelHandler
    ''' <summary>
    ''' True only while BuildPF is running; BuildRemotePF leaves it unchanged.
    ''' </summary>
    Private _beginBuid = False
    ''' <summary>
    ''' True only while StopTunnel is running.
    ''' </summary>
    Private _beginStop = False
    ''' <summary>
    ''' Raw log collected by OnDataReceived from both output streams and reset to empty at each
    ''' build; getOutPut returns the last published snapshot instead.
    ''' </summary>
    Public tempOutPut As String

    Function getBeginBuid()
        Return _beginBuid
    End Function

    Function getBeginStop()
        Return _beginStop
    End Function

    Private _plinkCommandForTunnel As String
    Private _status As String
    Private _outPut As String


    Private plink_process As Process
    ''' <summary>
    ''' Starts True, is False while a build runs, and is set back to True once the build or
    ''' StopTunnel finishes.
    ''' </summary>
    Private _isEnd = True

    ''' <summary>
    ''' Once StopTunnel sets it, a build's Catch and Finally leave status and output as StopTunnel
    ''' set them.
    ''' </summary>
    Private stopByUser = False
    Private _exposedPort As String
    Private _gatewayServer As String
    Private _gatewayUser As String
    Private _gatewaypwd As String
    Private _serverToBeAccessed As String
    Private _serverPortToBeAccessed As String

    ''' <summary>
    ''' The client binary and password files live in a Tunnel Manager folder under the user's temp
    ''' directory.
    ''' </summary>
    Dim clientFolderPath As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\Tunnel Manager"
    Dim clientName = "tmclient"
    ''' <summary>
    ''' Default location of the extracted client; PrepareClient may repoint it to a second name.
    ''' </summary>
    Dim clientPath As String = clientFolderPath & "\" & clientName
    ' The gateway password goes to the client in this file, so that it is not on the command line
    Dim pwFilePath As String = (clientFolderPath & "\pw" & Guid.NewGuid().ToString("N")).Replace("\", IO.Path.DirectorySeparatorChar)

    ''' <summary>
    ''' Filled by the constructor; a build treats a match against the whole collected log as the
    ''' tunnel being up.
    ''' </summary>
    Dim regxForTunnelUp As String = ""
    ''' <summary>
    ''' Matches the client's prompt to trust an unknown host key, which a build answers once with y.
    ''' </summary>
    Dim regxForTunnelSaveHostKey As String = ""

    ''' <summary>
    ''' Local forward: a String first argument selects this overload, while an Integer one selects
    ''' the remote-forward overload below.
    ''' </summary>
    Sub New(ByVal localport As String, ByVal sshserverhost As String, ByVal sshserveruser As String, ByVal sshserverpwd As String, ByVal remoteserver As String, ByVal remoteserverport As String)
        ' Runs first so clientPath is settled before any build starts; the field initializers have
        ' already set the folder and file paths by now.
        PrepareClient()

        _exposedPort = localport
        _gatewayServer = sshserverhost
        _gatewayUser = sshserveruser
        _gatewaypwd = sshserverpwd
        _serverToBeAccessed = remoteserver
        _serverPortToBeAccessed = remoteserverport
        ' With localport 8080, remote host db, port 5432, user u and gateway gw this gives -ssh -v
        ' -C -N -L 8080:db:5432  u@gw -pwfile followed by the quoted password file path; the -v
        ' log is the text the patterns below read.
        _plinkCommandForTunnel = "-ssh -v -C -N -L " & _exposedPort & ":" & _serverToBeAccessed & ":" & _serverPortToBeAccessed & "  " & _gatewayUser & "@" & _gatewayServer & " -pwfile """ & pwFilePath & """"

        ' Each (.|\n)* spans line breaks, since . alone does not match a newline and the log is
        ' joined with vbNewLine. The pattern requires the steps in this order, ending with the
        ' line that names this forward; host and user names are escaped, ports are inserted as
        ' given.
        regxForTunnelUp = "(.|\n)*Looking up host """ _
                    + ConvertRegxInString(_gatewayServer) _
                    + """(.|\n)*Connecting to " + ConvertRegxInString(_gatewayServer) _
                    + " port (.|\n)*Host key fingerprint is:(.|\n)*Using username """ + ConvertRegxInString(_gatewayUser) _
                    + """(.|\n)*Sent password(.|\n)*Access granted(.|\n)*Local port " + _exposedPort _
                    + " forwarding to " + ConvertRegxInString(_serverToBeAccessed) _
                    + ":" + _serverPortToBeAccessed _
                    + "(.|\n)*"
        ' Recognises the unknown-host-key prompt so the build can answer it.
        regxForTunnelSaveHostKey = "(.|\n)*Looking up host """ _
                            + ConvertRegxInString(_gatewayServer) _
                            + """(.|\n)*Connecting to " + _gatewayServer _
                            + " port (.|\n)*key fingerprint is:(.|\n)*If you trust this host, enter ""y"" to add the key to(.|n)*"
    End Sub

    ''' <summary>
    ''' Remote forward: the gateway listens on remoteport and forwards connections back to
    ''' mycommputer:mycommputerport as reached from this machine.
    ''' </summary>
    Sub New(ByVal remoteport As Integer, ByVal sshserverhost As String, ByVal sshserveruser As String, ByVal sshserverpwd As String, ByVal mycommputer As String, ByVal mycommputerport As String)
        PrepareClient()

        _exposedPort = remoteport.ToString
        _gatewayServer = sshserverhost
        _gatewayUser = sshserveruser
        _gatewaypwd = sshserverpwd
        _serverToBeAccessed = mycommputer
        _serverPortToBeAccessed = mycommputerport
        _plinkCommandForTunnel = "-ssh -v -C -N -R " & _exposedPort & ":" & _serverToBeAccessed & ":" & _serverPortToBeAccessed & "  " & _gatewayUser & "@" & _gatewayServer & " -pwfile """ & pwFilePath & """"


        ' Unlike the local pattern, this waits for the confirmation that the remote forward is
        ' enabled, not only for the request.
        regxForTunnelUp = "(.|\n)*Looking up host """ _
                           + ConvertRegxInString(_gatewayServer) _
                           + """(.|\n)*Connecting to " + ConvertRegxInString(_gatewayServer) _
                           + " port (.|\n)*Host key fingerprint is:(.|\n)*Using username """ + ConvertRegxInString(_gatewayUser) _
                           + """(.|\n)*Sent password(.|\n)*Access granted(.|\n)*Requesting remote port " + _exposedPort _
                           + " forward to " + ConvertRegxInString(_serverToBeAccessed) _
                           + ":" + _serverPortToBeAccessed _
                           + "(.|\n)*Remote port forwarding from " + _exposedPort + " enabled(.|\n)*"
        regxForTunnelSaveHostKey = "(.|\n)*Looking up host """ _
                              + ConvertRegxInString(_gatewayServer) _
                              + """(.|\n)*Connecting to " + ConvertRegxInString(_gatewayServer) _
                              + " port (.|\n)*key fingerprint is:(.|\n)*If you trust this host, enter ""y"" to add the key to(.|n)*"

    End Sub

    ''' <summary>
    ''' Dynamic forward: the client opens a SOCKS proxy on localport, so no target host or port is
    ''' stored and those fields stay Nothing.
    ''' </summary>
    Sub New(ByVal localport As Integer, ByVal sshserverhost As String, ByVal sshserveruser As String, ByVal sshserverpwd As String)
        PrepareClient()

        _exposedPort = localport.ToString
        _gatewayServer = sshserverhost
        _gatewayUser = sshserveruser
        _gatewaypwd = sshserverpwd
        _plinkCommandForTunnel = "-ssh -v -C -N -D " & _exposedPort & "  " & _gatewayUser & "@" & _gatewayServer & " -pwfile """ & pwFilePath & """"

        ' Up once the log reports the SOCKS listener on the chosen port.
        regxForTunnelUp = "(.|\n)*Looking up host """ _
            + ConvertRegxInString(_gatewayServer) _
            + """(.|\n)*Connecting to " + ConvertRegxInString(_gatewayServer) _
            + " port (.|\n)*Host key fingerprint is:(.|\n)*Using username """ + ConvertRegxInString(_gatewayUser) _
            + """(.|\n)*Sent password(.|\n)*Access granted(.|\n)*Local port " + _exposedPort _
            + " SOCKS dynamic forwarding(.|\n)*"
        regxForTunnelSaveHostKey = "(.|\n)*Looking up host """ _
                    + ConvertRegxInString(_gatewayServer) _
                    + """(.|\n)*Connecting to " + _gatewayServer _
                    + " port (.|\n)*key fingerprint is:(.|\n)*If you trust this host, enter ""y"" to add the key to(.|n)*"
    End Sub

    ''' <summary>
    ''' Extracts the embedded client bytes into the temp folder. Only lengths are compared: an
    ''' existing file of the same length is reused unchanged, while one of a different length is
    ''' left in place and clientPath is switched to a second fixed name, which is rewritten only
    ''' when missing or of the wrong length.
    ''' </summary>
    Sub PrepareClient()
        If (Not IO.Directory.Exists(clientFolderPath)) Then
            IO.Directory.CreateDirectory(clientFolderPath)
        End If

        If (Not IO.File.Exists(clientPath)) Then

            Dim writeStream As IO.Stream = IO.File.Create(clientPath)
            Dim b() As Byte = My.Resources.client
            writeStream.Write(b, 0, b.Length)
            writeStream.Close()
        Else
            Dim b() As Byte = My.Resources.client
            Dim existingClientBytes() As Byte = IO.File.ReadAllBytes(clientPath)
            If (existingClientBytes.Length <> b.Length) Then
                Dim fallbackClientName = "tmc20161130zyt"
                Dim fallbackClientPath As String = clientFolderPath & "\" & fallbackClientName
                clientPath = fallbackClientPath
                ' A fallback of the right size may be running in another tunnel and is kept as it is
                If (Not IO.File.Exists(fallbackClientPath) OrElse New IO.FileInfo(fallbackClientPath).Length <> b.Length) Then
                    Dim writeStream As IO.Stream = IO.File.Create(fallbackClientPath)
                    writeStream.Write(b, 0, b.Length)
                    writeStream.Close()
                End If
            End If
        End If
        ' On Unix the extracted file needs the execute bit before Process.Start can run it;
        ' waiting for chmod ensures that is done before the constructor returns.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("chmod", "+x """ & clientPath.Replace("\", "/") & """").WaitForExit()
    End Sub

    Function IsEnd() As Boolean
        Return _isEnd
    End Function

    Private Sub setEnd(ByVal isEnd As Boolean)
        _isEnd = isEnd
    End Sub

    Function getStatus() As String
        Return _status
    End Function

    ''' <summary>
    ''' Takes one of the TunnelStatus strings.
    ''' </summary>
    Private Sub setStatus(ByVal status)
        _status = status
    End Sub

    Function getOutPut() As String
        Return _outPut
    End Function

    Private Sub setOutPut(ByVal outPut)
        _outPut = outPut
    End Sub

    ''' <summary>
    ''' Kills and disposes the client, collecting any exception messages, for example when no
    ''' process was started, into the published output, then marks the tunnel not started and ended.
    ''' </summary>
    Sub StopTunnel()
        _beginStop = True
        ' Set before the kill so a build loop still running sees a user stop when its wait returns
        ' or its next call on the process throws.
        stopByUser = True
        Dim errMSG As String = ""
        Try
            plink_process.Kill()
        Catch ex As Exception

            errMSG = ex.Message
        End Try
        Try
            plink_process.Dispose()
        Catch ex As Exception

            errMSG = errMSG + ex.Message
        End Try
        setStatus(TunnelStatus.Notstarted)
        setOutPut(tempOutPut + vbNewLine & "Tunnel is closed by user." & vbNewLine & errMSG)
        setEnd(True)
        _beginStop = False
    End Sub

    ''' <summary>
    ''' Starts the client, then polls its log every 2 s until it exits: it answers a host-key prompt
    ''' once, marks Ready when the up pattern matches, and after 30 polls without a match gives up
    ''' with Timeout. It returns only after the client ends or the build fails, keeping window
    ''' messages flowing meanwhile through waitTime.
    ''' </summary>
    Sub BuildPF()
        _beginBuid = True
        setEnd(False)
        ' With an empty command no process is started and the method only flips the end flag.
        If (_plinkCommandForTunnel.Trim <> "") Then
            plink_process = New Process

            plink_process.StartInfo.FileName = clientPath
            plink_process.StartInfo.Arguments = _plinkCommandForTunnel

            ' Redirected streams need UseShellExecute False; stdin is kept so the host-key prompt
            ' can be answered.
            plink_process.StartInfo.UseShellExecute = False
            plink_process.StartInfo.RedirectStandardInput = True
            plink_process.StartInfo.RedirectStandardOutput = True
            plink_process.StartInfo.RedirectStandardError = True
            plink_process.StartInfo.CreateNoWindow = True
            ' The password file must exist before the client starts; it is deleted as soon as the
            ' tunnel is up, and again in Finally for every other exit.
            IO.File.WriteAllText(pwFilePath, _gatewaypwd)
            plink_process.Start()
            ' Cleared after Start but before asynchronous reading begins, so no received line is
            ' lost to the reset.
            tempOutPut = ""

            ' Both streams feed one handler, so the patterns see standard output and error
            ' interleaved in arrival order.
            AddHandler plink_process.OutputDataReceived, AddressOf OnDataReceived
            AddHandler plink_process.ErrorDataReceived, AddressOf OnDataReceived

            plink_process.BeginOutputReadLine()
            plink_process.BeginErrorReadLine()

            Dim tunnelReady = False

            ' A 60 s limit polled every 2 s: each non-matching poll adds one to hasWaitTime, and
            ' at 30 polls 30 × 2000 = 60000 reaches the limit.
            Dim maxMillSeconds = 1000 * 60

            Dim timInterval = 1000 * 2

            Dim hasWaitTime = 0
            Dim timeOut As Integer = 0

            Dim errorMsg As String = ""
            ' True until the host-key prompt has been answered, so y is sent at most once.
            Dim cancelSaveHostKey = True

            Try
                Do
                    ' After Ready the loop keeps running only to refresh the published output
                    ' until the client exits; no timeout applies then.
                    If (tunnelReady = True) Then
                        setOutPut(tempOutPut)
                    ElseIf (Regex.IsMatch(tempOutPut, regxForTunnelUp) = True) Then
                        tunnelReady = True
                        IO.File.Delete(pwFilePath)
                        setStatus(TunnelStatus.Ready)
                        setOutPut(tempOutPut)
                    ElseIf (cancelSaveHostKey = True And Regex.IsMatch(tempOutPut, regxForTunnelSaveHostKey) = True) Then
                        ' Answers the trust prompt; this branch does not count toward the timeout.
                        plink_process.StandardInput.WriteLine("y")
                        cancelSaveHostKey = False
                    Else
                        setStatus(TunnelStatus.Building)
                        setOutPut(tempOutPut)
                        hasWaitTime = hasWaitTime + 1
                        If ((hasWaitTime * timInterval) >= maxMillSeconds) Then
                            ' Recorded so Finally can tell a timeout from an early exit, where
                            ' timeOut stays 0.
                            timeOut = hasWaitTime * timInterval
                            Exit Do
                        End If
                    End If
                    ' The wait pumps window messages, which lets other handlers, StopTunnel among
                    ' them, run during the build.
                    waitTime(timInterval)
                Loop While (plink_process.HasExited = False)
            Catch ex As Exception
                ' Exceptions that follow a user stop are not reported.
                If (stopByUser = False) Then
                    errorMsg = ex.Message
                End If
            Finally
                ' Removes the password file on every exit path, including timeout, early exit and
                ' user stop.
                IO.File.Delete(pwFilePath)
                ' After a user stop, StopTunnel has already set status and output, so nothing here
                ' overrides them.
                If (stopByUser = False) Then
                    ' Not up: a timeout is reported as Timeout, and any other end, such as the
                    ' client exiting on its own, as GetError with any caught message.
                    If (tunnelReady = False) Then
                        If (timeOut >= maxMillSeconds) Then
                            setStatus(TunnelStatus.Timeout)

                            setOutPut(tempOutPut)
                            Try
                                plink_process.Kill()
                            Catch ex As Exception

                            End Try
                            Try
                                plink_process.Dispose()
                            Catch ex As Exception

                            End Try
                        Else
                            setStatus(TunnelStatus.GetError)

                            setOutPut(tempOutPut & vbNewLine & errorMsg)
                            Try
                                plink_process.Kill()
                            Catch ex As Exception

                            End Try
                            Try
                                plink_process.Dispose()
                            Catch ex As Exception

                            End Try
                        End If
                    Else
                        ' The tunnel was up and then the client exited or the loop threw, so the
                        ' dropped tunnel is reported as an error.
                        setStatus(TunnelStatus.GetError)

                        setOutPut(tempOutPut & vbNewLine & "Found an exception on the tunnel:" & vbNewLine & errorMsg)
                        Try
                            plink_process.Kill()
                        Catch ex As Exception

                        End Try
                        Try
                            plink_process.Dispose()
                        Catch ex As Exception

                        End Try
                    End If
                End If


            End Try

        End If
        ' Reached on every path, including an empty command, so IsEnd reports True again.
        setEnd(True)
        _beginBuid = False
    End Sub


    ''' <summary>
    ''' Same sequence and limits as BuildPF, except that getBeginBuid stays unchanged and the
    ''' after-ready failure message is worded differently.
    ''' </summary>
    Sub BuildRemotePF()
        setEnd(False)
        If (_plinkCommandForTunnel.Trim <> "") Then
            plink_process = New Process

            plink_process.StartInfo.FileName = clientPath
            plink_process.StartInfo.Arguments = _plinkCommandForTunnel

            plink_process.StartInfo.UseShellExecute = False
            plink_process.StartInfo.RedirectStandardInput = True
            plink_process.StartInfo.RedirectStandardOutput = True
            plink_process.StartInfo.RedirectStandardError = True
            plink_process.StartInfo.CreateNoWindow = True
            IO.File.WriteAllText(pwFilePath, _gatewaypwd)
            plink_process.Start()
            tempOutPut = ""

            AddHandler plink_process.OutputDataReceived, AddressOf OnDataReceived
            AddHandler plink_process.ErrorDataReceived, AddressOf OnDataReceived

            plink_process.BeginOutputReadLine()
            plink_process.BeginErrorReadLine()

            Dim tunnelReady = False

            Dim maxMillSeconds = 1000 * 60

            Dim timInterval = 1000 * 2

            Dim hasWaitTime = 0
            Dim timeOut As Integer = 0

            Dim errorMsg As String = ""
            Dim cancelSaveHostKey = True

            Try
                Do
                    If (tunnelReady = True) Then
                        setOutPut(tempOutPut)
                    ElseIf (Regex.IsMatch(tempOutPut, regxForTunnelUp) = True) Then
                        tunnelReady = True
                        IO.File.Delete(pwFilePath)
                        setStatus(TunnelStatus.Ready)
                        setOutPut(tempOutPut)
                    ElseIf (cancelSaveHostKey = True And Regex.IsMatch(tempOutPut, regxForTunnelSaveHostKey) = True) Then
                        plink_process.StandardInput.WriteLine("y")
                        cancelSaveHostKey = False
                    Else
                        setStatus(TunnelStatus.Building)
                        setOutPut(tempOutPut)
                        hasWaitTime = hasWaitTime + 1
                        If ((hasWaitTime * timInterval) >= maxMillSeconds) Then
                            timeOut = hasWaitTime * timInterval
                            Exit Do
                        End If
                    End If
                    waitTime(timInterval)
                Loop While (plink_process.HasExited = False)
            Catch ex As Exception
                If (stopByUser = False) Then
                    errorMsg = ex.Message
                End If
            Finally
                IO.File.Delete(pwFilePath)
                If (stopByUser = False) Then
                    If (tunnelReady = False) Then
                        If (timeOut >= maxMillSeconds) Then
                            setStatus(TunnelStatus.Timeout)

                            setOutPut(tempOutPut)
                            Try
                                plink_process.Kill()
                            Catch ex As Exception

                            End Try
                            Try
                                plink_process.Dispose()
                            Catch ex As Exception

                            End Try
                        Else
                            setStatus(TunnelStatus.GetError)

                            setOutPut(tempOutPut & vbNewLine & errorMsg)
                            Try
                                plink_process.Kill()
                            Catch ex As Exception

                            End Try
                            Try
                                plink_process.Dispose()
                            Catch ex As Exception

                            End Try
                        End If
                    Else
                        setStatus(TunnelStatus.GetError)

                        setOutPut(tempOutPut & vbNewLine & "Found an exception when run SSHClient:" & vbNewLine & errorMsg)
                        Try
                            plink_process.Kill()
                        Catch ex As Exception

                        End Try
                        Try
                            plink_process.Dispose()
                        Catch ex As Exception

                        End Try
                    End If
                End If


            End Try

        End If
        setEnd(True)
    End Sub

    ''' <summary>
    ''' Runs on a background thread for each line from either stream; Nothing marks the end of a
    ''' stream and is skipped.
    ''' </summary>
    Sub OnDataReceived(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
        If (IsNothing(e.Data) = False) Then
            ' Both stream handlers can fire at once, so appends are serialized; each line is
            ' preceded by a newline, so the log starts with a blank line.
            SyncLock Me
                tempOutPut = tempOutPut & vbNewLine & e.Data
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Escapes regex metacharacters by prefixing each with a backslash, so a host such as a.b.com
    ''' becomes a\.b\.com and matches only literally.
    ''' </summary>
    Function ConvertRegxInString(ByVal norString As String)
        ' The backslash must stay first, otherwise the backslashes added for later characters
        ' would be escaped again.
        Dim keywords() As String = {"\", "*", ".", "?", "+", "$", "^", "[", "]", "(", ")", "{", "}", "|", "/"}
        For i As Integer = 0 To UBound(keywords)
            norString = Replace(norString, keywords(i), "\" & keywords(i))
        Next
        Return norString
    End Function
End Class
