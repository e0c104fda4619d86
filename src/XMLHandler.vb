Imports System.Xml
Imports System.IO
Imports System.IO.File

''' <summary>
''' Each tunnel is stored as one child element of the Tunnels root. The element name is the tunnel
''' name, and seven attributes hold its settings. Every change is written to disk at once.
''' </summary>
Public Class XMLHandler

    Private _path As String
    ''' <summary>
    ''' Fallback file in the startup folder, used when the requested file cannot be parsed.
    ''' </summary>
    Private _temppath As String = Application.StartupPath + "\tempTMT.xml"
    Private doc As New XmlDocument()
    Private rootNodeName = "Tunnels"
    ''' <summary>
    ''' These attributes are always set in the order Type, LocalPort, GatewayServer,
    ''' GatewayServerUser, GatewayServerPWD, RemoteServer, RemoteServerPort. getTunnels and
    ''' getATunnel read them back by position 0 to 6 in that order.
    ''' </summary>
    Private type = "Type"
    Private localportName = "LocalPort"
    Private sshserverhostName = "GatewayServer"
    Private sshserveruserName = "GatewayServerUser"
    Private sshserverpwdName = "GatewayServerPWD"
    Private remoteserverName = "RemoteServer"
    Private remoteserverportName = "RemoteServerPort"


    ''' <summary>
    ''' Returns the file actually in use, which is the temp file if loading the requested file
    ''' failed.
    ''' </summary>
    Public Function getPath()
        Return _path
    End Function
    Sub New(path As String, filename As String)

        ' The parts are joined with a backslash, so path "C:\data" and filename "t.xml" give
        ' "C:\data\t.xml".
        _path = path + "\" + filename
        If Not IO.Directory.Exists(path) Then IO.Directory.CreateDirectory(path)


        If IO.File.Exists(_path) Then
            Try
                doc.Load(_path)
                Dim rootnode = doc.SelectSingleNode("//" + rootNodeName)

                ' A well-formed file without a Tunnels element is overwritten with an empty root,
                ' so its earlier contents are lost.
                If IsNothing(rootnode) Then
                    WriteAllText(_path, "<" + rootNodeName + "></" + rootNodeName + ">")
                    doc.Load(_path)
                End If
            Catch e As Exception
                ' Any load failure switches _path to the temp file, so all later saves go there
                ' and the requested file is left as it was.
                MsgBox("The File """ + _path + """ is not a valid xml file." + vbNewLine + "Info:" + e.Message)
                _path = _temppath
                WriteAllText(_path, "<" + rootNodeName + "></" + rootNodeName + ">")
                doc.Load(_path)
            End Try
        Else
            WriteAllText(_path, "<" + rootNodeName + "></" + rootNodeName + ">")
            doc.Load(_path)
        End If

    End Sub

    ''' <summary>
    ''' Replaces the first child named tunnelName with a new element named newTunnelName, which
    ''' makes renaming possible, or appends one if there is no match. CreateElement throws
    ''' XmlException for names that are not valid XML names, such as names with spaces.
    ''' </summary>
    Sub saveATunnel(tunnelName As String, newTunnelName As String, tunnelType As String, localport As String, sshserverhost As String, sshserveruser As String, sshserverpwd As String, remoteserver As String, remoteserverport As String)
        Dim root = doc.SelectSingleNode("//" + rootNodeName)
        Dim Ereplace As Boolean = False
        If root.ChildNodes.Count > 0 Then
            For i = 0 To root.ChildNodes.Count - 1
                If root.ChildNodes(i).Name = tunnelName Then
                    Dim e1 As XmlElement = doc.CreateElement(newTunnelName)
                    e1.SetAttribute(type, tunnelType)
                    e1.SetAttribute(localportName, localport)
                    e1.SetAttribute(sshserverhostName, sshserverhost)
                    e1.SetAttribute(sshserveruserName, sshserveruser)
                    e1.SetAttribute(sshserverpwdName, sshserverpwd)
                    e1.SetAttribute(remoteserverName, remoteserver)
                    e1.SetAttribute(remoteserverportName, remoteserverport)
                    ' ReplaceChild keeps the element at the old one's position, so the list order
                    ' seen by getTunnels does not change. newTunnelName is not checked against
                    ' other children, so a rename can create a duplicate name.
                    root.ReplaceChild(e1, root.ChildNodes(i))
                    Ereplace = True
                    Exit For
                End If
            Next
        End If
        ' Reached only when no child matched. For example, saving "web" when only "db" exists adds
        ' "web" after "db".
        If Not Ereplace Then
            Dim e1 As XmlElement = doc.CreateElement(newTunnelName)
            e1.SetAttribute(type, tunnelType)
            e1.SetAttribute(localportName, localport)
            e1.SetAttribute(sshserverhostName, sshserverhost)
            e1.SetAttribute(sshserveruserName, sshserveruser)
            e1.SetAttribute(sshserverpwdName, sshserverpwd)
            e1.SetAttribute(remoteserverName, remoteserver)
            e1.SetAttribute(remoteserverportName, remoteserverport)

            root.AppendChild(e1)
        End If

        doc.Save(_path)
    End Sub
    ''' <summary>
    ''' Appends without looking for an existing child of the same name. With duplicates, getATunnel
    ''' and removeATunnel act only on the first one.
    ''' </summary>
    Sub ImportATunnel(tunnelName As String, tunnelType As String, localport As String, sshserverhost As String, sshserveruser As String, sshserverpwd As String, remoteserver As String, remoteserverport As String)
        Dim root = doc.SelectSingleNode("//" + rootNodeName)
        Dim e1 As XmlElement = doc.CreateElement(tunnelName)
        e1.SetAttribute(type, tunnelType)
        e1.SetAttribute(localportName, localport)
        e1.SetAttribute(sshserverhostName, sshserverhost)
        e1.SetAttribute(sshserveruserName, sshserveruser)
        e1.SetAttribute(sshserverpwdName, sshserverpwd)
        e1.SetAttribute(remoteserverName, remoteserver)
        e1.SetAttribute(remoteserverportName, remoteserverport)

        root.AppendChild(e1)

        doc.Save(_path)
    End Sub
    Sub removeATunnel(TunnelName As String)
        Dim root = doc.SelectSingleNode("//" + rootNodeName)
        If root.ChildNodes.Count > 0 Then
            For i = 0 To root.ChildNodes.Count - 1
                If root.ChildNodes(i).Name = TunnelName Then
                    ' Exit For is required: removal shifts later indices down, while the loop
                    ' bound was fixed before the removal.
                    root.RemoveChild(root.ChildNodes(i))
                    Exit For
                End If
            Next
        End If
        ' The document is saved even when no child matched.
        doc.Save(_path)

    End Sub
    Function getTunnels() As ArrayList
        Dim result As New ArrayList
        Dim root = doc.SelectSingleNode("//" + rootNodeName)
        If root.ChildNodes.Count > 0 Then

            For i = 0 To root.ChildNodes.Count - 1
                ' Each entry holds 8 strings: the tunnel name, then attributes 0 to 6. A child
                ' with fewer than seven attributes makes this indexing fail. With no children the
                ' list is simply empty.
                Dim re As String() = {root.ChildNodes(i).Name, _
                                     root.ChildNodes(i).Attributes(0).InnerText, _
                                     root.ChildNodes(i).Attributes(1).InnerText, _
                                     root.ChildNodes(i).Attributes(2).InnerText, _
                                     root.ChildNodes(i).Attributes(3).InnerText, _
                                     root.ChildNodes(i).Attributes(4).InnerText, _
                                     root.ChildNodes(i).Attributes(5).InnerText, _
                                     root.ChildNodes(i).Attributes(6).InnerText}
                result.Add(re)
            Next
        End If
        Return result
    End Function
    ''' <summary>
    ''' Returns only the seven attribute values, without the name, for the first matching child, or
    ''' Nothing if none matches. For example, &lt;db Type="LPF" LocalPort="8080" …/&gt; gives
    ''' {"LPF", "8080", …}.
    ''' </summary>
    Function getATunnel(tunnelName) As String()
        Dim re As String() = Nothing
        Dim root = doc.SelectSingleNode("//" + rootNodeName)
        If root.ChildNodes.Count > 0 Then
            For i = 0 To root.ChildNodes.Count - 1
                If root.ChildNodes(i).Name = tunnelName Then
                    re = {root.ChildNodes(i).Attributes(0).InnerText, _
                                             root.ChildNodes(i).Attributes(1).InnerText, _
                                             root.ChildNodes(i).Attributes(2).InnerText, _
                                             root.ChildNodes(i).Attributes(3).InnerText, _
                                             root.ChildNodes(i).Attributes(4).InnerText, _
                                             root.ChildNodes(i).Attributes(5).InnerText, _
                                             root.ChildNodes(i).Attributes(6).InnerText}
                    Exit For
                End If

            Next
        End If
        Return re
    End Function
End Class
