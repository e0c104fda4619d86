''' <summary>
''' Blocks for about mt milliseconds in 10 ms sleeps, pumping window messages between sleeps.
''' </summary>
Module Common
    Public Sub waitTime(ByVal mt As Integer)
        Dim t As Double

        t = mt / 10
        For I As Double = 1 To t
            Threading.Thread.Sleep(10)
            Application.DoEvents()
        Next
    End Sub

End Module
