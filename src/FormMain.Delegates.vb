' Adds to the main form two menu items whose events can be handled, plus two delegate types for
' status-update and button-update methods.
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents Peldatix163comToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BribeVanLinuszyut163comToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Matches any Sub that takes three strings (a tunnel name, a status and details) and returns
    ''' nothing.
    ''' </summary>
    Delegate Sub Delegate_ModifyStatus(tunnelname As String, status As String, details As String)
    ''' <summary>
    ''' Matches any Sub with no parameters and no return value.
    ''' </summary>
    Delegate Sub Delegate_ModifyButtonControlsAboutStatus()

End Class
