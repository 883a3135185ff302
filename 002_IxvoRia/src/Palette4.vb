''' <summary>
''' Settings page (Cai_dat) of the DLDH palette: the survey point display settings in a property grid.
''' </summary>
Public Class Palette4
    Public Sub New()
        InitializeComponent()
        PropertyGrid1.SelectedObject = Palette.PropertiesSurveyPoint.GetInstance()
    End Sub
End Class
