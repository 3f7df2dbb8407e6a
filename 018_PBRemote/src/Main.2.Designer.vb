Partial Class Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents MenuToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ViewerOnlyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AutoScaleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ComandsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PandorasBoxToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StartMasterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StartClientToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClosePBToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SystemToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RebootToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ShutdownToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents StartAllMasterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StartAllClientToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CloseAllPBToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents RebootAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ShutdownAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents Rev1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents StartTaskmanagerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RefreshToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents QDisconnectToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tVNCRefresh As System.Windows.Forms.Timer
    Friend WithEvents SetupToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SetTimeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents SetTimeAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ResetIPListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CloseAllClientsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents toolcmbIPlist As ToolStripComboBox
    Friend WithEvents ResetMenuToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ResetMenuAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveScreenshotToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lblViewMode As Label
    Friend WithEvents tViewOnly As System.Windows.Forms.Timer
    Friend WithEvents tchecksites As System.Windows.Forms.Timer
    Friend WithEvents ConnectToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
End Class
