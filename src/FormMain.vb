<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can bind to events of XMLHandler through
    ''' this field. It holds Nothing until some code assigns it, and being Private it is reachable
    ''' only from FormMain.
    ''' </summary>
    Private xmlFileHandler As XMLHandler

    ''' <summary>
    ''' Container managed by the designer; components registered with it are released when it is
    ''' disposed.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each Friend WithEvents field can be named in Handles clauses. Assigning a different control
    ''' to the field detaches those handlers from the old instance and attaches them to the new one,
    ''' so replacing a control through its field keeps its event wiring. Friend access lets other
    ''' code in the same assembly reach these controls.
    ''' </summary>
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents T_MC_Remote As System.Windows.Forms.TextBox
    Friend WithEvents V10BetaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelvetocomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Menu items such as MenuItem_SaveAs and MenuItem_ImportFile appear under a drop-down button
    ''' only once they are added to its DropDownItems collection; the field declarations alone place
    ''' nothing in the menu.
    ''' </summary>
    Friend WithEvents DropDownButton_File As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents MenuItem_SaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem_ImportFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBar_Main As System.Windows.Forms.ToolStrip
    Friend WithEvents DropDownButton_Help As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents VersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AuthorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BribeVanLinusselvetocomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BetaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton_Lan As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button5 As System.Windows.Forms.Button
    ''' <summary>
    ''' A single ToolTip component serves many controls; the text shown for each is attached per
    ''' control through SetToolTip, not stored on the control itself.
    ''' </summary>
    Friend WithEvents ToolTip_Main As System.Windows.Forms.ToolTip
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents dpf As System.Windows.Forms.TabPage
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents T_PWD_Dyn As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents T_TN_Dyn As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents B_Stop_Dyn As System.Windows.Forms.Button
    Friend WithEvents B_BT_Dyn As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents T_MCP_Dyn As System.Windows.Forms.TextBox
    Friend WithEvents T_SSHS_Dyn As System.Windows.Forms.TextBox
    Friend WithEvents B_Reset_Dyn As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents B_Save_Dyn As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents T_User_Dyn As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TunnelName As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Cells of a link column render as hyperlinks, and clicks on them are reported by the owning
    ''' DataGridView's CellContentClick event, not by an event of the column.
    ''' </summary>
    Friend WithEvents Status As System.Windows.Forms.DataGridViewLinkColumn
    ''' <summary>
    ''' Type is a reserved word in Visual Basic, so the brackets are required to use it as a field
    ''' name, and code that refers to this column must also write [Type] or qualify it with Me.
    ''' </summary>
    Friend WithEvents [Type] As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents B_Showpass As System.Windows.Forms.Button
    Friend WithEvents B_Showpass_remote As System.Windows.Forms.Button
    Friend WithEvents B_Showpwd_Dyn As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    ''' <summary>
    ''' Visual Basic initialises each of these fields to Nothing, so any access before the controls
    ''' are created and assigned throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents Button22 As System.Windows.Forms.Button

End Class
