Partial Class frmBsmbtd
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuKiemtrakhephinh As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuKiemTraTuyen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuKiemTraLuoi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHuongdan As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTrogiup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
End Class
