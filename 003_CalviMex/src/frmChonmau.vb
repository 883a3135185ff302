' Presents a grid of 32 color swatches, M1 through M32, and records which one the user picks. Each
' swatch's Click handler writes that swatch's number into txtmauchon and copies its BackColor onto
' lbmauchon, so the text box holds the choice and the label previews it. A later click simply
' overwrites both. Button1 closes the form and leaves the last choice in txtmauchon, while Button2
' blanks txtmauchon and then disposes the form. No other state is kept between clicks.
Partial Public Class frmChonmau
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Close raises the form's closing events and leaves txtmauchon and lbmauchon exactly as the
    ''' last swatch click set them, so the picked number stays in the text box.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The choice is wiped before the form goes away, so this path ends with an empty
        ' selection; lbmauchon's color is not reset here.
        txtmauchon.Text = ""
        ' Dispose is called directly rather than Close, releasing the form and its controls at
        ' once.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Every swatch handler follows this same two-step pattern and differs only in the number it
    ''' writes and the control it reads from; the number always equals the control's suffix, so M1
    ''' yields 1.
    ''' </summary>
    Private Sub M1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M1.Click
        ' An Integer is assigned to the String Text property, relying on implicit conversion, so
        ' the box ends up showing the text "1".
        txtmauchon.Text = 1
        ' The preview takes the swatch's own BackColor, so recoloring a swatch in the designer
        ' changes the preview with no code change.
        lbmauchon.BackColor = M1.BackColor
    End Sub

    Private Sub M2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M2.Click
        txtmauchon.Text = 2
        lbmauchon.BackColor = M2.BackColor
    End Sub

    Private Sub M3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M3.Click
        txtmauchon.Text = 3
        lbmauchon.BackColor = M3.BackColor

    End Sub

    Private Sub M4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M4.Click
        txtmauchon.Text = 4
        lbmauchon.BackColor = M4.BackColor

    End Sub

    Private Sub M5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M5.Click
        txtmauchon.Text = 5
        lbmauchon.BackColor = M5.BackColor

    End Sub

    Private Sub M6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M6.Click
        txtmauchon.Text = 6
        lbmauchon.BackColor = M6.BackColor

    End Sub

    Private Sub M7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M7.Click
        txtmauchon.Text = 7
        lbmauchon.BackColor = M7.BackColor

    End Sub

    Private Sub M8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M8.Click
        txtmauchon.Text = 8
        lbmauchon.BackColor = M8.BackColor

    End Sub

    Private Sub M9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M9.Click
        txtmauchon.Text = 9
        lbmauchon.BackColor = M9.BackColor
    End Sub

    Private Sub M10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M10.Click
        ' From 10 upward txtmauchon holds two characters, for example 10 becomes "10", so code
        ' reading the text should not assume a single digit.
        txtmauchon.Text = 10
        lbmauchon.BackColor = M10.BackColor

    End Sub

    Private Sub M11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M11.Click
        txtmauchon.Text = 11
        lbmauchon.BackColor = M11.BackColor

    End Sub

    Private Sub M12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M12.Click

        txtmauchon.Text = 12
        lbmauchon.BackColor = M12.BackColor

    End Sub

    Private Sub M13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M13.Click
        txtmauchon.Text = 13
        lbmauchon.BackColor = M13.BackColor

    End Sub

    Private Sub M14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M14.Click
        txtmauchon.Text = 14
        lbmauchon.BackColor = M14.BackColor

    End Sub

    Private Sub M15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M15.Click
        txtmauchon.Text = 15
        lbmauchon.BackColor = M15.BackColor

    End Sub

    Private Sub M16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M16.Click
        txtmauchon.Text = 16
        lbmauchon.BackColor = M16.BackColor

    End Sub

    Private Sub M17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M17.Click
        txtmauchon.Text = 17
        lbmauchon.BackColor = M17.BackColor

    End Sub

    Private Sub M18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M18.Click
        txtmauchon.Text = 18
        lbmauchon.BackColor = M18.BackColor

    End Sub

    Private Sub M19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M19.Click
        txtmauchon.Text = 19
        lbmauchon.BackColor = M19.BackColor

    End Sub

    Private Sub M20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M20.Click
        txtmauchon.Text = 20
        lbmauchon.BackColor = M20.BackColor

    End Sub

    Private Sub M21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M21.Click
        txtmauchon.Text = 21
        lbmauchon.BackColor = M21.BackColor

    End Sub

    Private Sub M22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M22.Click
        txtmauchon.Text = 22
        lbmauchon.BackColor = M22.BackColor

    End Sub

    Private Sub M23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M23.Click
        txtmauchon.Text = 23
        lbmauchon.BackColor = M23.BackColor

    End Sub

    Private Sub M24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M24.Click
        txtmauchon.Text = 24
        lbmauchon.BackColor = M24.BackColor

    End Sub

    Private Sub M25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M25.Click
        txtmauchon.Text = 25
        lbmauchon.BackColor = M25.BackColor

    End Sub

    Private Sub M26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M26.Click
        txtmauchon.Text = 26
        lbmauchon.BackColor = M26.BackColor

    End Sub

    Private Sub M27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M27.Click
        txtmauchon.Text = 27
        lbmauchon.BackColor = M27.BackColor

    End Sub

    Private Sub M28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M28.Click
        txtmauchon.Text = 28
        lbmauchon.BackColor = M28.BackColor

    End Sub

    Private Sub M29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M29.Click
        txtmauchon.Text = 29
        lbmauchon.BackColor = M29.BackColor

    End Sub

    Private Sub M30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M30.Click
        txtmauchon.Text = 30
        lbmauchon.BackColor = M30.BackColor

    End Sub

    Private Sub M31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M31.Click
        txtmauchon.Text = 31
        lbmauchon.BackColor = M31.BackColor

    End Sub

    ''' <summary>
    ''' M32 is the last handler, so the values written run from 1 to 32. Adding a swatch needs its
    ''' own handler with the next number, as nothing here loops over the controls.
    ''' </summary>
    Private Sub M32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M32.Click
        txtmauchon.Text = 32
        lbmauchon.BackColor = M32.BackColor

    End Sub
End Class
