Imports System.IO

Public Class XMLHandlerTests
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "xmlhandler-tests")

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test starts with no tunnel file.
    ''' </summary>
    Public Sub New()
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
    End Sub

    Private Function Names(h As XMLHandler) As String()
        ' Takes element 0 of each array from getTunnels, which is the tunnel's name.
        Return h.getTunnels().Cast(Of String()).Select(Function(t) t(0)).ToArray()
    End Function

    <Fact>
    Public Sub SavedTunnelReadsBackInFieldOrder()
        Dim h As New XMLHandler(folder, "t.xml")
        ' An empty first argument adds a new tunnel.
        h.saveATunnel("", "web", TunnelType.LPF, "8080", "gw", "user", "pw", "srv", "80")
        ' getATunnel returns the fields without the name, while getTunnels puts the name first. A
        ' second handler reads the same file back, and an unknown name gives Nothing.
        Assert.Equal({"LPF", "8080", "gw", "user", "pw", "srv", "80"}, h.getATunnel("web"))
        Assert.Equal({"web", "LPF", "8080", "gw", "user", "pw", "srv", "80"}, CType(New XMLHandler(folder, "t.xml").getTunnels()(0), String()))
        Assert.Null(h.getATunnel("nothere"))
    End Sub

    <Fact>
    Public Sub SaveUnderAnExistingNameReplacesInPlace_RemoveDeletes_ImportAppends()
        Dim h As New XMLHandler(folder, "t.xml")
        h.saveATunnel("", "a", TunnelType.LPF, "10", "gw", "u", "p", "s", "20")
        h.saveATunnel("", "b", TunnelType.RPF, "11", "gw", "u", "p", "s", "21")
        ' Saving under the old name "a" replaces that tunnel in place, so "renamed" stays ahead of
        ' "b".
        h.saveATunnel("a", "renamed", TunnelType.DF, "1080", "gw2", "u2", "p2", "", "")
        Assert.Equal({"renamed", "b"}, Names(h))
        Assert.Equal({"DF", "1080", "gw2", "u2", "p2", "", ""}, h.getATunnel("renamed"))
        h.removeATunnel("renamed")
        ' Imports are added at the end of the file.
        h.ImportATunnel("c", TunnelType.LPF, "12", "gw", "u", "p", "s", "22")
        Assert.Equal({"b", "c"}, Names(New XMLHandler(folder, "t.xml")))
    End Sub
End Class
