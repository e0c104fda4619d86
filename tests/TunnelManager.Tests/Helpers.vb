Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading

' The tests share one tunnel file and one gateway, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test's steps on a UI thread, opens FormMain the way the program does, answers its modal
''' windows, and talks to the gateway (gateway.sh) and to a small TCP listener on this machine.
''' </summary>
Friend Module Helpers
    Public Const Gateway As String = "127.0.0.1"
    Public Const GatewayUser As String = "tmtest"
    Public Const GatewayPassword As String = "tmtest pw"
    Public ReadOnly TunnelFile As String = Path.Combine(Path.GetTempPath(), "Tunnel Manager", "tunnels.xml")

    ''' <summary>Runs the steps on a new STA thread and throws what they threw.</summary>
    Public Sub RunOnUi(steps As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    steps()
                                Catch ex As Exception
                                    failure = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("the UI steps did not end")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Writes the tunnel file with these tunnel elements (Nothing: no file), opens FormMain and waits
    ''' until it is shown.
    ''' </summary>
    Public Function OpenForm(tunnels As String) As FormMain
        Directory.CreateDirectory(Path.GetDirectoryName(TunnelFile))
        File.Delete(TunnelFile)
        If tunnels IsNot Nothing Then File.WriteAllText(TunnelFile, "<Tunnels>" & tunnels & "</Tunnels>")
        Dim f As New FormMain()
        f.Show()
        WaitFor(Function() f.BSave.Text <> "")
        Return f
    End Function

    ''' <summary>Runs the steps on the UI thread with FormMain opened on these tunnels, and closes it after.</summary>
    Public Sub WithForm(tunnels As String, steps As Action(Of FormMain))
        RunOnUi(Sub()
                    Dim f As FormMain = OpenForm(tunnels)
                    Try
                        steps(f)
                    Finally
                        f.Close()
                    End Try
                End Sub)
    End Sub

    ''' <summary>The tunnels in the tunnel file, read by the program's XMLHandler: name and fields, space-separated.</summary>
    Public Function SavedTunnels() As String()
        Return New XMLHandler(Path.GetDirectoryName(TunnelFile), "tunnels.xml").getTunnels().Cast(Of String()).Select(Function(t) String.Join(" ", t)).ToArray()
    End Function

    Public Sub Fill(boxes As TextBox(), ParamArray values As String())
        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Text = values(i)
        Next
    End Sub

    Public Function Status(f As FormMain, row As Integer) As String
        Return CStr(f.DGV_Tunnel.Rows(row).Cells(1).Value)
    End Function

    Public Function Tunnel(name As String, type As String, port As Object, Optional remotePort As Object = 22) As String
        Dim remoteServer As String = "127.0.0.1"
        If type = "DF" Then remoteServer = "" : remotePort = ""
        Return String.Format("<{0} Type=""{1}"" LocalPort=""{2}"" GatewayServer=""{3}"" GatewayServerUser=""{4}"" GatewayServerPWD=""{5}"" RemoteServer=""{6}"" RemoteServerPort=""{7}"" />",
                             name, type, port, Gateway, GatewayUser, GatewayPassword, remoteServer, remotePort)
    End Function

    ''' <summary>Keeps the UI thread's messages flowing until the condition holds.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 10)
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not condition()
            If DateTime.Now > deadline Then Throw New TimeoutException("waited " & seconds & " s in vain")
            Application.DoEvents()
            Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>
    ''' Does the action and answers each message box or file dialog that it opens, in turn, with the
    ''' next answer: a message box's button, or the path typed into a file dialog. Returns the texts
    ''' of the message boxes.
    ''' </summary>
    Public Function Answering(action As Action, ParamArray answers As String()) As List(Of String)
        Dim said As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Dim timer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    Dim kind As String = f.GetType().Name
                    If answered.Contains(f) Or (kind <> "MessageBoxForm" And kind <> "DialogForm") Then Continue For
                    answered.Add(f)
                    Dim answer As String = answers(answered.Count - 1)
                    If kind = "MessageBoxForm" Then
                        said.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                    Else
                        f.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) And c.DropDownStyle = ComboBoxStyle.DropDown).Text = answer
                        answer = f.Controls.OfType(Of Button).First(Function(b) b.Text = "Save" Or b.Text = "Open").Text
                    End If
                    f.Controls.OfType(Of Button).First(Function(b) b.Text = answer).PerformClick()
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return said
    End Function

    ''' <summary>Clicks the button and returns the one message it showed, answered with the given button.</summary>
    Public Function ClickAnswering(button As Object, Optional answer As String = "OK") As String
        Dim said As List(Of String) = Answering(Sub() button.PerformClick(), answer)
        Assert.Single(said)
        Return said(0)
    End Function

    Public Sub SelectRow(f As FormMain, index As Integer)
        f.DGV_Tunnel.ClearSelection()
        f.DGV_Tunnel.Rows(index).Selected = True
    End Sub

    Public Function Grid(f As FormMain) As String()
        Return f.DGV_Tunnel.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value & " " & r.Cells(1).Value & " " & r.Cells(2).Value)).ToArray()
    End Function

    ''' <summary>Calls a protected On... event raiser of a control, as the user's click or press does.</summary>
    Public Sub Raise(control As Control, raiser As String, args As EventArgs)
        control.GetType().GetMethod(raiser, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(control, {args})
    End Sub

    Public Function PortOf(l As TcpListener) As Integer
        Return CType(l.LocalEndpoint, IPEndPoint).Port
    End Function

    Public Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = PortOf(l)
        l.Stop()
        Return port
    End Function

    ''' <summary>A listener on 127.0.0.1 that greets every connection with "hello from PORT".</summary>
    Public Function StartGreeter() As TcpListener
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim t As New Thread(Sub()
                                Try
                                    Do
                                        Using c As TcpClient = l.AcceptTcpClient()
                                            Dim w As New StreamWriter(c.GetStream())
                                            w.WriteLine(Greeting(l))
                                            w.Flush()
                                            Thread.Sleep(200)
                                        End Using
                                    Loop
                                Catch ex As SocketException
                                End Try
                            End Sub)
        t.IsBackground = True
        t.Start()
        Return l
    End Function

    Public Function Greeting(l As TcpListener) As String
        Return "hello from " & PortOf(l)
    End Function

    ''' <summary>Connects to the port on 127.0.0.1 and reads the first line, with a SOCKS5 CONNECT to socksTarget first when one is given.</summary>
    Public Function ReadLineThrough(port As Integer, Optional socksTarget As Integer = 0) As String
        Using c As New TcpClient()
            c.Connect(IPAddress.Loopback, port)
            c.ReceiveTimeout = 5000
            Dim s As NetworkStream = c.GetStream()
            If socksTarget <> 0 Then
                s.Write({5, 1, 0}, 0, 3)
                Assert.Equal(Of Byte)({5, 0}, ReadBytes(s, 2))
                s.Write({5, 1, 0, 1, 127, 0, 0, 1, CByte(socksTarget >> 8), CByte(socksTarget And 255)}, 0, 10)
                Assert.Equal(Of Byte)({5, 0}, ReadBytes(s, 10).Take(2).ToArray())
            End If
            Return New StreamReader(s).ReadLine()
        End Using
    End Function

    Private Function ReadBytes(s As Stream, count As Integer) As Byte()
        Dim b(count - 1) As Byte
        Dim got As Integer = 0
        While got < count
            Dim n As Integer = s.Read(b, got, count - got)
            If n = 0 Then Throw New EndOfStreamException()
            got += n
        End While
        Return b
    End Function

    Public Function PortIsOpen(port As Integer) As Boolean
        Try
            Using c As New TcpClient()
                c.Connect(IPAddress.Loopback, port)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function
End Module
