''' <summary>
''' Supplies the three tunnel type codes LPF, RPF and DF as upper-case strings.
''' </summary>
Public Class TunnelType
    Public Shared Function LPF() As String
        Return "lpf".ToUpper()
    End Function
    Public Shared Function RPF() As String
        Return "rpf".ToUpper()
    End Function
    Public Shared Function DF() As String
        Return "df".ToUpper()
    End Function
End Class
