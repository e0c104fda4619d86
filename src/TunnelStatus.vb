''' <summary>
'''  new, building, good, notstarted, error, timeout
''' </summary>
''' <remarks></remarks>
Public Class TunnelStatus
    ''' <summary>
    ''' Each function returns its word in upper case, so callers compare against these calls rather
    ''' than literal lowercase text.
    ''' </summary>
    Shared Function NewAdd() As String
        Return "new".ToUpper()
    End Function

    Shared Function Building() As String
        Return "building".ToUpper()
    End Function

    Shared Function Notstarted() As String
        Return "not started".ToUpper()
    End Function

    Shared Function GetError() As String
        Return "error".ToUpper()
    End Function

    ''' <summary>
    ''' Ready maps to GOOD, not READY; TunnelHandler sets it once the up pattern matches.
    ''' </summary>
    Shared Function Ready() As String
        Return "good".ToUpper()
    End Function

    Shared Function Timeout() As String
        Return "timeout".ToUpper()
    End Function

End Class
