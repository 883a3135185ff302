''' <summary>
''' A palette page that knows its tab index in the palette set (PaletteHelper.SetPaletteIndex).
''' </summary>
Public Interface PaletteIndex
    Property PaletteIndex As Integer
End Interface
