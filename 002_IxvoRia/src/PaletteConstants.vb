''' <summary>
''' Names shared by the DLDH palette: tree node keys, the parts of the storage keys in the drawing's
''' named objects dictionary ("object_category"), and the palette tab titles.
''' </summary>
Public Class PaletteConstants
    Public Const Be_mat_dia_hinh_M As String = "BMDH"
    Public Const Duong_bao As String = "DUONGBAO"
    Public Const Ho_2D As String = "HO2D"
    Public Const Ho_3D As String = "HO3D"
    Public Const Dut_gay As String = "DUTGAY"
    Public Const Diem_do As String = "DIEMDO"
    Public Const Dong_muc As String = "DONGMUC"
    Public Const UNDERSCORE As String = "_"
    ' One character: GetObjectNamesFromDwg splits on CChar(SEPARATOR).
    Public Const SEPARATOR As String = ";"
    Public Const NAMES As String = "NAMES"
    Public Const COUNT As String = "COUNT"
    Public Const Main_Palette As String = "Dữ liệu"
    Public Const Cai_dat As String = "Cài đặt"
End Class
