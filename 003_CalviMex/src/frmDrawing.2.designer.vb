Partial Class frmDrawing
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuSnapO As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuProperties As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuModify0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuModify_Erase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuModify_Copy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuModify_Mirror As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuModify_Array As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuModify1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuModify_Move As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuModify_Rotate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuModify_Scale As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuModify2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuModify_Trim As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuModify_Extend As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuModify_Break As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSuadoi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuConvertFont_TTF_to_VCF As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ConvertFont_SHX_to_VCF As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuIntallVecadFont As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ConvertFont As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTools4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuTools_InfoDraw As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTuychon As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCongcu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTaoLuoiTamGiac As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDiaHinh As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuConvert2D As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTienich As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
End Class
