''' <summary>
''' Lets the user choose paper size, orientation and the four margins for
''' frmDocument.PrintPageSettings. Load fills the paper list from the printer's sizes. Orientation
''' is written into the settings as soon as the radio buttons change. Paper size and margins are
''' written only when Command1 is clicked, and Command2 closes without writing them. Each margin box
''' is paired with a vertical scroll bar that holds the negated value, and their handlers copy
''' values both ways.
''' </summary>
Friend Class frmPageSetup
    Inherits System.Windows.Forms.Form

    Private Sub frmPageSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With no printer installed PaperSizes throws; the list then stays empty and the form still opens.
        On Error Resume Next
        Dim i As Integer
        With cboPaperSize
            .DisplayMember = "PaperName"
            For i = 0 To frmDocument.PrintPageSettings.PrinterSettings.PaperSizes.Count() - 1
                With frmDocument.PrintPageSettings.PrinterSettings
                    ' Adds the PaperKind value rather than the PaperSize object, so the list shows
                    ' enum names such as A4, and Command1 matches on those names.
                    cboPaperSize.Items.Add(.PaperSizes(i).Kind)
                End With

            Next i
            ' Preselects A4 by text; if the printer has no A4 size, Command1 finds no match and
            ' leaves the paper size unchanged.
            .Text = "A4"
        End With
    End Sub

    ''' <summary>
    ''' Handles only optNgang's event but reads optDung's state. Landscape is set at once, so
    ''' closing with Command2 keeps the new orientation.
    ''' </summary>
    Private Sub optNgang_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNgang.CheckedChanged
        If optDung.Checked Then
            PicDung.Visible = True
            PicNgang.Visible = False
            frmDocument.PrintPageSettings.Landscape = False
        Else
            PicDung.Visible = False
            PicNgang.Visible = True
            frmDocument.PrintPageSettings.Landscape = True
        End If
    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        ' A failing step is skipped, so the margins are still written and the form still closes.
        On Error Resume Next
        Dim i As Integer
        For i = 0 To frmDocument.PrintPageSettings.PrinterSettings.PaperSizes.Count - 1
            ' Compares the enum name with the trimmed combo text and takes the first match; with
            ' no match the current PaperSize stays.
            If frmDocument.PrintPageSettings.PrinterSettings.PaperSizes(i).Kind.ToString() = Trim(cboPaperSize.Text) Then
                frmDocument.PrintPageSettings.PaperSize = frmDocument.PrintPageSettings.PrinterSettings.PaperSizes(i)
                Exit For
            End If
        Next i
        ' Treats each box as millimetres and converts to hundredths of an inch, for example 20 *
        ' 10 / 2.54 = 78.74, which CInt rounds to 79.
        frmDocument.PrintPageSettings.Margins.Left = CInt(Val(txtTrai.Text) * 10 / 2.54)
        frmDocument.PrintPageSettings.Margins.Right = CInt(Val(txtPhai.Text) * 10 / 2.54)
        frmDocument.PrintPageSettings.Margins.Top = CInt(Val(txtTren.Text) * 10 / 2.54)
        frmDocument.PrintPageSettings.Margins.Bottom = CInt(Val(txtDuoi.Text) * 10 / 2.54)
        Me.Close()


    End Sub

    ''' <summary>
    ''' Closes without touching paper size or margins.
    ''' </summary>
    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Wheel up adds 1 while the value is below 100, and wheel down subtracts 1 while it is above
    ''' 1. For example, 5 becomes 6 and the bar becomes -6.
    ''' </summary>
    Private Sub txtTrai_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTrai.MouseWheel
        If e.Delta > 0 Then
            If Val(txtTrai.Text) < 100 Then txtTrai.Text = CStr(Val(txtTrai.Text) + 1)
            VScrollBarLeft.Value = CInt(-Val(txtTrai.Text))
        Else
            If Val(txtTrai.Text) > 1 Then txtTrai.Text = CStr(Val(txtTrai.Text) - 1)
            VScrollBarLeft.Value = CInt(-Val(txtTrai.Text))
        End If
    End Sub

    ''' <summary>
    ''' The bar holds the margin negated, so moving the thumb up, toward smaller values, raises the
    ''' margin.
    ''' </summary>
    Private Sub VScrollBarLeft_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScrollBarLeft.ValueChanged
        txtTrai.Text = CStr(-VScrollBarLeft.Value)
    End Sub

    Private Sub txtTrai_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTrai.TextChanged
        ' Clamps into the bar's range so typed text cannot make Value throw; Val reads "12abc" as
        ' 12, the bar becomes -12, and ValueChanged rewrites the box to "12". The exchange stops
        ' once both agree, since setting Value to its current number raises no event.
        VScrollBarLeft.Value = CInt(Math.Max(VScrollBarLeft.Minimum, Math.Min(VScrollBarLeft.Maximum, -Val(txtTrai.Text))))
    End Sub

    ''' <summary>
    ''' Same stepping as the left margin, applied to the top box and its bar.
    ''' </summary>
    Private Sub txtTren_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTren.MouseWheel
        If e.Delta > 0 Then
            If Val(txtTren.Text) < 100 Then txtTren.Text = CStr(Val(txtTren.Text) + 1)
            VScrollBarTop.Value = CInt(-Val(txtTren.Text))
        Else
            If Val(txtTren.Text) > 1 Then txtTren.Text = CStr(Val(txtTren.Text) - 1)
            VScrollBarTop.Value = CInt(-Val(txtTren.Text))
        End If
    End Sub

    Private Sub VScrollBarTop_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScrollBarTop.ValueChanged
        txtTren.Text = CStr(-VScrollBarTop.Value)
    End Sub

    Private Sub txtTren_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTren.TextChanged
        VScrollBarTop.Value = CInt(Math.Max(VScrollBarTop.Minimum, Math.Min(VScrollBarTop.Maximum, -Val(txtTren.Text))))
    End Sub

    ''' <summary>
    ''' Right margin pair; works like the left one.
    ''' </summary>
    Private Sub txtPhai_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtPhai.MouseWheel
        If e.Delta > 0 Then
            If Val(txtPhai.Text) < 100 Then txtPhai.Text = CStr(Val(txtPhai.Text) + 1)
            VScrollBarRight.Value = CInt(-Val(txtPhai.Text))
        Else
            If Val(txtPhai.Text) > 1 Then txtPhai.Text = CStr(Val(txtPhai.Text) - 1)
            VScrollBarRight.Value = CInt(-Val(txtPhai.Text))
        End If
    End Sub

    Private Sub VScrollBarRight_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScrollBarRight.ValueChanged
        txtPhai.Text = CStr(-VScrollBarRight.Value)
    End Sub

    Private Sub txtPhai_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPhai.TextChanged
        VScrollBarRight.Value = CInt(Math.Max(VScrollBarRight.Minimum, Math.Min(VScrollBarRight.Maximum, -Val(txtPhai.Text))))
    End Sub

    ''' <summary>
    ''' Bottom margin pair; works like the left one.
    ''' </summary>
    Private Sub txtDuoi_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDuoi.MouseWheel
        If e.Delta > 0 Then
            If Val(txtDuoi.Text) < 100 Then txtDuoi.Text = CStr(Val(txtDuoi.Text) + 1)
            VScrollBarBottom.Value = CInt(-Val(txtDuoi.Text))
        Else
            If Val(txtDuoi.Text) > 1 Then txtDuoi.Text = CStr(Val(txtDuoi.Text) - 1)
            VScrollBarBottom.Value = CInt(-Val(txtDuoi.Text))
        End If
    End Sub

    Private Sub VScrollBarBottom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScrollBarBottom.ValueChanged
        txtDuoi.Text = CStr(-VScrollBarBottom.Value)
    End Sub

    Private Sub txtDuoi_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDuoi.TextChanged
        VScrollBarBottom.Value = CInt(Math.Max(VScrollBarBottom.Minimum, Math.Min(VScrollBarBottom.Maximum, -Val(txtDuoi.Text))))
    End Sub
End Class
