Partial Class frmDocument
    Inherits System.Windows.Forms.Form

    Public WithEvents mnuSoanthao0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDoiphongchu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBoidentatca As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSoanthao1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuTimkiem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHienthi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuThanhcongcu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuThanhtrangthai As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHienthi1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuGoogleMaps As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuXulyluoi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuUtmbpt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBsmbpt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuXulyluoi0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuUtmbtd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBsmbtd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuXulyluoi1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuUtdcpt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBsdcpt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuXulyluoi2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuUtdctd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBsdctd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuQuantrac As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDanhgia_doondinh_moclun As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuVeBieudolun As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTinhcacthamsochuyendichlun As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDubaolun As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTinhtoanbiendang1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDanhgia_doondinh_mocCDngang As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTinhcacthongso_chuyendichngan As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChuyendoi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChuyendoiXY As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChuyendoiXYZ As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChuyendoi0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuChuyendoiBLXY As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChuyendoiBLHXYZ As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChuyendoi1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuChuyenXYgiuacacmuichieu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDochitiet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChitiet As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDraw As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDosau As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTrogiup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHuongdansudung As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuVeBanquyen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTrogiup0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuThongtintacgia As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuDrawing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Properties As System.Windows.Forms.ToolStripSeparator

End Class
