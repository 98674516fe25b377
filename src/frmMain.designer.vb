Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mniDatabaseMaintenance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniShowExpirationDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mniSuggestOrComplain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniOpenSettingsFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniExtrasDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniLanguageDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniSettingsDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniSkinDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnServerStat As System.Windows.Forms.Button
    Friend WithEvents mniCompanySite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniProgramDocuments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
End Class
