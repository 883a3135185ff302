Option Strict Off
Option Explicit On
''' <summary>
''' Shared by the drawing forms: the current command on the drawing (frmDrawing, frmKhoiluong, frmKhungBD, frmMatcat,
''' frmTIN set it, the Draw events act on it; 0 = none), the entity-type codes of Draw.EntityGetType.
''' (The engine DLL's Cad* functions that frmDraw calls come from the VeCAD stand-in, VECAD_OCXLib.CadApi.)
''' </summary>
Module Module1
    Public LENH As Integer

    Public Enum dpType
        plLine = 2
        plPolyLine = 3
    End Enum

    Public Const vbKeyTab As Integer = 9

End Module
