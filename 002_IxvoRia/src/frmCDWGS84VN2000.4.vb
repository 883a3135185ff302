Option Strict Off
Option Explicit On
Partial Friend Class frmCDWGS84VN2000
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Converts every row of Table1 from the type chosen in cboHecu to the type chosen in
    ''' cboHemoi and writes the results into the same grid. Two-column input reads cells 1–2 and
    ''' writes 3–5; input with height reads 1–3 and writes 4–6. Column 0 is never read or
    ''' written here. Afterwards the method offers to open the Word report.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        ' Until the meridians have been read, any statement that throws is skipped and the
        ' next one runs. After that, an error stops the conversion and is reported at
        ' LoiChuyenDoi, so no row is written from an earlier row's values. The report step at
        ' the end again skips past errors.
        On Error Resume Next
        ' Coloi is read only after the Word report step, where True ends the method before the
        ' viewing prompt. Clearing it at the start means a True left over from an earlier click
        ' cannot hide this click's prompt. Only code that runs during this click can set it again.
        Coloi = False
        ' The bar is hidden again on every way out of the method: both meridian checks, the
        ' LoiChuyenDoi handler, and the normal end just before Soluong. So it is visible only
        ' while rows are being processed.
        ProgressBar1.Visible = True
        ' A minimum of 0 matches the first row index. The first Value assigned in any loop, 0, is
        ' therefore always inside the range.
        ProgressBar1.Minimum = 0
        ' Maximum is RowCount while Value only goes up to RowCount − 1, so every assignment
        ' stays in range. With zero rows, no loop body runs.
        ProgressBar1.Maximum = Table1.RowCount

        ' In VB, "Dim a, bMoi, ll As Double" makes all three Double, so these four locals
        ' start at 0 on every click. k and a describe the input projection; ll and bMoi
        ' describe the output projection.
        Dim a, bMoi, ll As Double, k As Double
        ' WGS84 ellipsoid axes in metres. Semi-major 6378137 and semi-minor 6356752.31424783
        ' give a flattening (a − b)/a of about 1/298.257. Both datums use these same two
        ' values. The WGS84/VN2000 difference is applied only in the Cartesian step, never by
        ' changing the ellipsoid.
        aa = 6378137
        ' aa and bb are not declared in this method. They are assigned on every click before any
        ' conversion, so a value stored in them earlier is replaced before the first row. They are
        ' passed as the first two arguments to every XYtoBL, BLtoXY, BLHtoXYZ and XYZtoBLH call
        ' below, for both datums.
        bb = 6356752.31424783
        ' Input zone scale factor. Only the exact text "3*" selects 0.9999. Any other text
        ' gets 0.9996, including an empty box or a variant such as "3". k is used only when
        ' the input is a grid (XY or XYH); latitude/longitude input ignores it.
        If CboMuichieucu.Text = "3*" Then k = 0.9999 Else k = 0.9996
        ' With Option Strict Off, a Text + number expression adds the numbers; it does not
        ' join strings. "105" and "30" give 105 + 30/60 = 105.5 degrees, and the next line
        ' turns that into about 1.841322 radians. These conversions follow the current
        ' culture's decimal separator, unlike Val further down, which reads only ".". An empty
        ' or non-numeric box makes the conversion throw, so the line is skipped and a stays 0;
        ' for grid input the run then stops with a message.
        Err.Clear()
        ' Division binds tighter than addition, so "105" and "45" give 105 + 0.75, not (105 + 45)
        ' / 60. Because the minutes box also goes through a numeric conversion, an empty minutes
        ' box fails the whole expression even when the degrees box is valid. It has to hold 0
        ' rather than be left blank.
        a = txtDocu.Text + txtPhutcu.Text / 60
        ' Contains("(XY") matches both the XY and the XYH input types but neither BL nor BLH. An
        ' unreadable input meridian therefore stops the run only when the input is a grid, the one
        ' case where a is used. For angle input the error is ignored. Err.Number has to be tested
        ' here, before any other statement can change it.
        If Err.Number <> 0 And cboHecu.Text.Contains("(XY") Then
            ' The bar is hidden before the message so it does not stay on screen after this early
            ' exit. No row has been written yet, and Soluong and the report step are not reached.
            ProgressBar1.Visible = False
            MsgBox("Kinh tuyến trục của hệ cũ không hợp lệ.", MsgBoxStyle.Exclamation, "Thông báo")
            Exit Sub
        End If
        ' Clears any error left by the input-meridian parse. Without this, an angle-input run with
        ' a bad input meridian would still carry that error number into the output check below.
        ' That check would then stop a run whose output meridian is perfectly valid.
        Err.Clear()
        ' This parse of the output meridian serves only as an up-front check. Every grid-output
        ' case parses the same two boxes again for each row before calling BLtoXY, so the value
        ' stored here is always replaced before it is used. For BL or BLH output, a failure here
        ' is ignored.
        bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
        ' The same test as for the input side, but on cboHemoi. A bad output meridian stops the
        ' run only when the output type is XY or XYH, the only outputs that pass bMoi to BLtoXY.
        If Err.Number <> 0 And cboHemoi.Text.Contains("(XY") Then
            ProgressBar1.Visible = False
            MsgBox("Kinh tuyến trục của hệ mới không hợp lệ.", MsgBoxStyle.Exclamation, "Thông báo")
            Exit Sub
        End If
        ' a is the input side's central meridian in radians. It is passed as the last argument
        ' of XYtoBL for every grid-input row; bMoi plays the same role on the output side.
        a = a * Math.PI / 180
        ' From here on, any runtime error jumps to LoiChuyenDoi. Rows before the failing one keep
        ' their new output. The failing row may be partly written, for example cell 3 set but not
        ' cell 4. Later rows keep their old cells. Soluong and the report step do not run on that
        ' path.
        On Error GoTo LoiChuyenDoi
        ' The outer Select picks how the input columns are read, and the inner Select on
        ' cboHemoi.Text picks how the output is written. Both match the combo text exactly.
        ' Text outside the listed cases runs no branch and leaves every row untouched, but
        ' Soluong() and the report step still run.
        Select Case cboHecu.Text
            ' The outer Select is evaluated once. Changing cboHecu while the loop runs cannot
            ' switch the input branch, whereas the inner Select on cboHemoi is evaluated again for
            ' every row.
            Case "WGS84 (XY)"
                ' WGS84 grid input: columns 1 and 2 are read as numbers and turned into B, L
                ' using the input scale k and meridian a.
                For i = 0 To Table1.RowCount - 1
                    ' Set before the empty-row check, so skipped rows still move the bar.
                    ProgressBar1.Value = i
                    ' A row is converted only when columns 1 and 2 both hold something; the
                    ' height column is not checked. Under Option Strict Off this is a
                    ' late-bound comparison in which Nothing equals an empty string, so a cell
                    ' holding "" is skipped like an unset one. Skipped rows keep whatever
                    ' their output cells already held. "And" does not short-circuit, so both
                    ' cells are read every time.
                    If Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
                        ' DocSo reads a comma as the decimal point, like ".": "1234.5" and
                        ' "1234,5" both give 1234.5, and text that starts with a letter gives 0
                        ' without raising an error.
                        X = DocSo(Table1.Rows(i).Cells(1).Value)
                        ' Y comes from column 2 under the same DocSo rule. X and Y are then passed
                        ' to XYtoBL together with k and a, which were fixed before the loop and
                        ' stay the same for every row of this run.
                        Y = DocSo(Table1.Rows(i).Cells(2).Value)
                        XYtoBL(aa, bb, k, X, Y, a)
                        ' MangXau is one scratch array reused by every Split and after every
                        ' TachXau call. Each field must be read out with Val right after its
                        ' own Split, before the next call overwrites the array. The result is
                        ' read as two space-separated fields, B first and then L.
                        MangXau = Split(XYtoBL(aa, bb, k, X, Y, a), " ")
                        ' B and L are latitude and longitude in radians from here on. They go
                        ' straight into BLtoXY or BLHtoXYZ and become degrees only through ×
                        ' 180 / π.
                        B = Val(MangXau(0))
                        ' If the string from XYtoBL held fewer than two space-separated fields,
                        ' MangXau(1) would raise an index error and end the run at LoiChuyenDoi.
                        ' Val reads a leading number and stops at the first character it cannot
                        ' use.
                        L = Val(MangXau(1))
                        ' This Select runs once per row against the exact combo text. If the text
                        ' matches none of the eight cases, this row gets no output, but the loop
                        ' moves on to the next row.
                        Select Case cboHemoi.Text
                            ' Same datum on both sides: no shift, only a reprojection from (a,
                            ' k) to (bMoi, ll).
                            Case "WGS84 (XY)"
                                ' Output zone scale, by the same rule as k: only "3*" gives
                                ' 0.9999 and anything else gives 0.9996. This value and bMoi
                                ' are rebuilt on each row from the form, so each row uses
                                ' whatever the boxes hold when it runs.
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                ' Same numeric-add rule as for a: degrees box plus minutes box
                                ' / 60, so "107" and "45" give 107.75 degrees. An empty or
                                ' non-numeric box has already stopped the run above.
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                ' Converts the output meridian to radians for this row. For
                                ' example, 107.75 degrees becomes about 1.880592. BLtoXY receives
                                ' it as its last argument, in the same position XYtoBL gives to a.
                                bMoi = bMoi * Math.PI / 180
                                ' The result is read as X then Y and written to cells 3 and 4
                                ' in that order.
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                ' The combo text is the Format pattern; for example "0.000"
                                ' writes 2345678.91249 as "2345678.912". Format uses the
                                ' current culture's decimal separator, while Val, which reads
                                ' these columns as input, accepts only ".".
                                Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
                                ' Only cells 3 and 4 are written in this case. A value left in
                                ' cell 5 by an earlier XYH or BLH run stays in the grid next to
                                ' the new result.
                                Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
                            ' Same datum: B and L are only turned into packed angles; no
                            ' projection or shift takes place.
                            Case "WGS84 (BL)"
                                ' Packs an angle as one number DDDMMSS.s. For example, 21.5125
                                ' degrees gives de = 21, mi = 30 and se = 45.0, so the result
                                ' is 21·10000 + 30·100 + 45 = 213045. Fix truncates toward
                                ' zero, so a negative angle gives negative degrees, minutes
                                ' and seconds, and the packed value is simply negated:
                                ' −21.5125 becomes −213045. cboFomatAngle.Text then decides
                                ' how many decimals of seconds are shown.
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                ' se keeps the fraction that Fix dropped from the minutes. For
                                ' 21.51 degrees, mi = Fix(30.6) = 30 and se = 0.6 × 60 = 36 (up to
                                ' floating-point rounding), so the packed value is about 213036.
                                se = ((deg - de) * 60 - mi) * 60
                                ' The packed number is only a display form. Nothing in this method
                                ' reads it back, and deg is overwritten for the longitude straight
                                ' after the cell is written.
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
                                ' Longitudes can have three degree digits, so the packed value has
                                ' seven digits before the decimal point. 105.81 degrees gives 105,
                                ' 48 and about 36, packed as about 1054836.
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                ' As in the grid case above, cell 5 is not written when the output
                                ' has no height column.
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                            ' WGS84 grid in, VN2000 grid out. This case chains four conversions
                            ' per row: XYtoBL before the Select, then BLHtoXYZ, the
                            ' WGS84-to-VN2000 shift, XYZtoBLH, and finally BLtoXY with the output
                            ' scale and meridian.
                            Case "VN2000 (XY)"
                                ' The datum change runs through Earth-centred Cartesian
                                ' coordinates. Geodetic B, L at height 0 become X, Y, Z, then
                                ' the WGS84-to-VN2000 shift is applied, then X, Y, Z go back
                                ' to B, L, H on the same ellipsoid. XYZ_WGS84toXYZ_VN2000
                                ' takes and returns X, Y, Z, so it has to sit between the two
                                ' conversions. Height 0 is used because plane-grid input
                                ' without H carries no height.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                                ' X, Y and Z now hold Earth-centred coordinates on the aa/bb
                                ' ellipsoid. The variables are reused: their grid values were
                                ' already consumed by XYtoBL before the Select, so nothing is lost
                                ' by overwriting them.
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                ' Reading index 2 requires the BLHtoXYZ result to have at least
                                ' three space-separated fields. A shorter string raises an index
                                ' error and ends the run at LoiChuyenDoi.
                                Z = Val(MangXau(2))
                                ' The direction of the shift follows the input datum. WGS84
                                ' input branches always call XYZ_WGS84toXYZ_VN2000, and VN2000
                                ' input branches always call XYZ_VN2000toXYZ_WGS84.
                                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z), " ")
                                ' The shifted X replaces the unshifted one. Nothing keeps the
                                ' pre-shift Cartesian values after this point, so any later step
                                ' sees only VN2000 coordinates.
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                ' The third field, H, is the height after the shift. It is
                                ' read here but written out only in the XYH and BLH output
                                ' cases.
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                ' B and L are overwritten with the VN2000 position. Everything
                                ' after this in the case, including the BLtoXY call, works from
                                ' the shifted angles.
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                ' The output scale is chosen only after the shift. The
                                ' CboMuichieumoi rule is the same whether or not the datum
                                ' changed.
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
                                ' Only cells 3 and 4 receive values. The shifted H read a few
                                ' steps earlier is not stored anywhere in this case.
                                Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
                            ' Shift to VN2000, then only the angles are written. The H that
                            ' XYZtoBLH returns is not read here.
                            Case "VN2000 (BL)"
                                ' The same first step as the VN2000 (XY) output above. Height 0 is
                                ' used because a two-column grid row carries no height.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                ' Only B and L are taken from this result. Its third field stays
                                ' in MangXau until the next Split or TachXau replaces it.
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                ' The shifted latitude is written in packed DDDMMSS.s form using
                                ' the angle format, not the coordinate format used by the grid
                                ' cases.
                                Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                            ' Same datum, grid output with a height column.
                            Case "WGS84 (XYH)"
                                ' WGS84 grid in, WGS84 grid with height out. The reprojection is
                                ' the same as in the WGS84 (XY) case; the only difference is the
                                ' extra cell 5.
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
                                ' The input has no height column and the datum does not
                                ' change, so 0 is written instead of a computed height.
                                Table1.Rows(i).Cells(5).Value = Format(0, cboFomatCoor.Text)
                            ' Same datum, angle output with a height column.
                            Case "WGS84 (BLH)"
                                ' Same datum, so the B and L from XYtoBL are packed directly, with
                                ' no Cartesian step.
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                ' No input height and no datum change, so 0 is written.
                                Table1.Rows(i).Cells(5).Value = Format(0, cboFomatCoor.Text)
                            ' Shift to VN2000 from height 0, then grid output; the H written
                            ' below comes from the shift.
                            Case "VN2000 (XYH)"
                                ' VN2000 grid with height out. The shift again starts from height
                                ' 0 because the input has no height column.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                ' The output scale follows the same "3*" rule as every other grid
                                ' output, chosen after B and L have been shifted.
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
                                ' H here comes from shifting a point taken at height 0. It
                                ' shows how far the two datums differ in height at that spot;
                                ' it is not a measured height.
                                Table1.Rows(i).Cells(5).Value = Format(H, cboFomatCoor.Text)
                            ' Shift to VN2000 from height 0, then angle output together with
                            ' the shifted height.
                            Case "VN2000 (BLH)"
                                ' The shift runs before packing, so the angles written below are
                                ' VN2000 angles, and cell 5 receives the height the shift
                                ' produced.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                ' Heights use the coordinate format rather than the angle format.
                                ' With "0.00", a height of 25.4321 is written as "25.43".
                                Table1.Rows(i).Cells(5).Value = Format(H, cboFomatCoor.Text)
                        End Select
                    End If
                Next
            ' WGS84 latitude/longitude input. Columns 1 and 2 each hold one angle that must
            ' split into degrees, minutes and seconds. k and a are not used in this branch.
            Case "WGS84 (BL)"
                ' WGS84 angle input without height. Like most other loops, this one does not call
                ' DoEvents, so the form does not repaint until the run finishes.
                For i = 0 To Table1.RowCount - 1
                    ProgressBar1.Value = i
                    ' Both angle cells must hold something before either is split. A row with only
                    ' the latitude filled is skipped, and its output cells keep their earlier
                    ' values.
                    If Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
                        ' ToString cannot meet Nothing here, because the check above already
                        ' rejected rows where this cell is Nothing.
                        dong = Table1.Rows(i).Cells(1).Value.ToString
                        ' TachXau is called as a statement, and its effect is read only through
                        ' MangXau. The three reads on the latitude line must therefore follow it
                        ' directly, before anything else fills the array.
                        TachXau(dong)
                        ' Degrees + minutes/60 + seconds/3600, so parts 21, 30 and 45 give
                        ' 21.5125 degrees; the next line converts to radians. Each part goes
                        ' through Val, so an empty or non-numeric part counts as 0.
                        B = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
                        ' In radians, 105.81 degrees is about 1.846733. B keeps this value until
                        ' an output case overwrites it.
                        B = B * Math.PI / 180
                        ' The latitude must be fully computed before this line, because the
                        ' TachXau call that follows overwrites MangXau with the longitude's parts.
                        dong = Table1.Rows(i).Cells(2).Value.ToString
                        TachXau(dong)
                        L = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
                        L = L * Math.PI / 180
                        ' Here, B and L come straight from the cell text rather than from XYtoBL,
                        ' so k and a play no part in any of the cases below.
                        Select Case cboHemoi.Text
                            ' Same datum: the angles are projected straight onto the output
                            ' meridian and scale.
                            Case "WGS84 (XY)"
                                ' Angle input to a WGS84 grid: one BLtoXY call with the output
                                ' scale and meridian, with no input projection before it.
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
                            ' Same datum, angle in and angle out. The cells are simply repacked:
                            ' parts 105, 48 and 36 come out as about 1054836, turning separated
                            ' degree, minute and second text into the single packed number.
                            Case "WGS84 (BL)"
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                            ' Shift to VN2000 from height 0, then reprojection onto the output
                            ' meridian and scale.
                            Case "VN2000 (XY)"
                                ' WGS84 angles to a VN2000 grid. The shift starts at height 0
                                ' because this input type has no height column.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                ' H is read from the shift result but not written, since this
                                ' output has no height cell.
                                H = Val(MangXau(2))
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
                            Case "VN2000 (BL)"
                                ' Shift to VN2000, then repack. Unlike the same-datum case above,
                                ' the angles written here differ from the input by the datum
                                ' change.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                            Case "WGS84 (XYH)"
                                ' Same datum with a height column added. Only the grid values are
                                ' computed; the height cell is filled with 0 below.
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
                                ' No input height and no datum change, so 0 is written.
                                Table1.Rows(i).Cells(5).Value = Format(0, cboFomatCoor.Text)
                            Case "WGS84 (BLH)"
                                ' Same datum, so the input angles are repacked without any
                                ' conversion, and a height of 0 follows in cell 5.
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                Table1.Rows(i).Cells(5).Value = Format(0, cboFomatCoor.Text)
                            Case "VN2000 (XYH)"
                                ' WGS84 angles to a VN2000 grid with height. Cell 5 receives the H
                                ' produced by shifting a point at height 0.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(H, cboFomatCoor.Text)
                            Case "VN2000 (BLH)"
                                ' Shift to VN2000 from height 0, then write packed angles together
                                ' with the shifted height.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                Table1.Rows(i).Cells(5).Value = Format(H, cboFomatCoor.Text)
                        End Select
                    End If
                Next
            ' VN2000 grid input: read the same way as the WGS84 grid branch, with k and a as
            ' the input projection. Only outputs in the other datum go through the Cartesian
            ' shift; VN2000 outputs are just reprojected or reformatted.
            Case "VN2000 (XY)"
                ' VN2000 grid input without height. k and a, fixed before the loop, describe the
                ' VN2000 projection, and the same aa and bb ellipsoid is used as for WGS84.
                For i = 0 To Table1.RowCount - 1
                    ProgressBar1.Value = i
                    If Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
                        ' Read with DocSo like the WGS84 grid branch, so a comma or a point both
                        ' work as the decimal mark.
                        X = DocSo(Table1.Rows(i).Cells(1).Value)
                        Y = DocSo(Table1.Rows(i).Cells(2).Value)
                        XYtoBL(aa, bb, k, X, Y, a)
                        ' XYtoBL receives the same aa and bb for a VN2000 grid as for a WGS84 one.
                        ' The two datums are told apart only by which shift function a case calls
                        ' afterwards.
                        MangXau = Split(XYtoBL(aa, bb, k, X, Y, a), " ")
                        B = Val(MangXau(0))
                        L = Val(MangXau(1))
                        Select Case cboHemoi.Text
                            Case "WGS84 (XY)"
                                ' The first step toward WGS84: VN2000 angles at height 0 become
                                ' Earth-centred coordinates.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                ' VN2000 input, so the shift runs in the VN2000-to-WGS84
                                ' direction.
                                MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                ' The WGS84 grid takes its scale and meridian from the output
                                ' boxes, read on this row and after the shift.
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
                            Case "WGS84 (BL)"
                                ' VN2000 grid to WGS84 angles. The same three conversions as
                                ' above, ending in packed angles instead of a reprojection.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                ' The VN2000-to-WGS84 direction, because the input is VN2000.
                                MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                            ' Same datum: only the meridian and scale change, with no shift.
                            Case "VN2000 (XY)"
                                ' VN2000 on both sides: no Cartesian step, only a change of scale
                                ' and meridian from (k, a) to (ll, bMoi).
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
                            ' Same datum: the angles are only reformatted.
                            Case "VN2000 (BL)"
                                ' Same datum, angle output. The B and L from XYtoBL are packed
                                ' directly.
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                            Case "WGS84 (XYH)"
                                ' VN2000 grid to WGS84 grid with height. The height written in
                                ' cell 5 is the result of shifting a point taken at height 0.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
                                ' H is the height after shifting a point taken at height 0 in
                                ' VN2000.
                                Table1.Rows(i).Cells(5).Value = Format(H, cboFomatCoor.Text)
                            Case "WGS84 (BLH)"
                                ' VN2000 grid to WGS84 angles with height. H comes from XYZtoBLH
                                ' after the shift.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                Table1.Rows(i).Cells(5).Value = Format(H, cboFomatCoor.Text)
                            Case "VN2000 (XYH)"
                                ' Same datum with a height column. Only the grid values are
                                ' computed.
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
                                ' Same datum and no input height, so 0 is written.
                                Table1.Rows(i).Cells(5).Value = Format(0, cboFomatCoor.Text)
                            Case "VN2000 (BLH)"
                                ' Same datum, angles with a height column. The height written is 0
                                ' because there was none in the input.
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                Table1.Rows(i).Cells(5).Value = Format(0, cboFomatCoor.Text)
                        End Select
                    End If
                Next
            ' VN2000 latitude/longitude input: the angles are split as DMS, and there is no
            ' height column, so every shift starts from height 0.
            Case "VN2000 (BL)"
                ' VN2000 angle input without height. No DoEvents call, and k and a are not used.
                For i = 0 To Table1.RowCount - 1
                    ProgressBar1.Value = i
                    If Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
                        ' The cell value has already passed the Nothing check, so ToString is safe
                        ' to call. TachXau then fills MangXau with the latitude's parts.
                        dong = Table1.Rows(i).Cells(1).Value.ToString
                        TachXau(dong)
                        B = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
                        B = B * Math.PI / 180
                        dong = Table1.Rows(i).Cells(2).Value.ToString
                        ' The latitude has already been computed from MangXau, so this second
                        ' TachXau can safely overwrite it with the longitude's parts.
                        TachXau(dong)
                        L = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
                        L = L * Math.PI / 180
                        ' Each case below starts from VN2000 angles in radians. Cases that output
                        ' WGS84 call the VN2000-to-WGS84 shift; cases that output VN2000 do not.
                        Select Case cboHemoi.Text
                            Case "WGS84 (XY)"
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                ' VN2000 input, so the shift runs VN2000 to WGS84.
                                MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
                            Case "WGS84 (BL)"
                                ' VN2000 angles to WGS84 angles via the Cartesian shift from
                                ' height 0, then packing.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                            Case "VN2000 (XY)"
                                ' Same datum: VN2000 angles go straight into BLtoXY with the
                                ' output scale and meridian.
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
                            Case "VN2000 (BL)"
                                ' Same datum, angles in and angles out: the input parts are
                                ' repacked into the DDDMMSS.s form.
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                            Case "WGS84 (XYH)"
                                ' Shift from VN2000 at height 0, then a WGS84 grid with the
                                ' shifted height in cell 5.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(H, cboFomatCoor.Text)
                            Case "WGS84 (BLH)"
                                ' Shift from VN2000 at height 0, then WGS84 packed angles and the
                                ' shifted height.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                Table1.Rows(i).Cells(5).Value = Format(H, cboFomatCoor.Text)
                            Case "VN2000 (XYH)"
                                ' VN2000 grid with height from VN2000 angles. Only the projection
                                ' changes.
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
                                ' Same datum and no input height, so 0 is written.
                                Table1.Rows(i).Cells(5).Value = Format(0, cboFomatCoor.Text)
                            Case "VN2000 (BLH)"
                                ' Same datum: the angles are repacked and 0 fills the height cell.
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                Table1.Rows(i).Cells(5).Value = Format(0, cboFomatCoor.Text)
                        End Select
                    End If
                Next
            ' Grid with height is the first input type whose outputs start at column 4.
            Case "WGS84 (XYH)"
                ' Grid input with height: column 3 holds the input height. Every output
                ' therefore moves one column to the right compared with the two-column
                ' branches, using 4, 5 and 6 instead of 3, 4 and 5. Writing into column 3 here
                ' would overwrite the input height.
                For i = 0 To Table1.RowCount - 1
                    ProgressBar1.Value = i
                    ' Only columns 1 and 2 decide whether the row runs. A filled height cell on a
                    ' row with an empty X or Y is ignored.
                    If Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
                        X = DocSo(Table1.Rows(i).Cells(1).Value)
                        Y = DocSo(Table1.Rows(i).Cells(2).Value)
                        XYtoBL(aa, bb, k, X, Y, a)
                        ' k and a, the input scale and meridian, are the same for every row. This
                        ' contrasts with ll and bMoi, which are rebuilt inside each grid-output
                        ' case.
                        MangXau = Split(XYtoBL(aa, bb, k, X, Y, a), " ")
                        B = Val(MangXau(0))
                        L = Val(MangXau(1))
                        ' The height is read after B and L and is passed into BLHtoXYZ, so in
                        ' this branch the datum shift starts from the real height instead of
                        ' 0. The row check looks only at columns 1 and 2, so a row with an
                        ' empty height cell still runs.
                        H = DocSo(Table1.Rows(i).Cells(3).Value)
                        ' From this point H holds the input height. Cases that shift the datum
                        ' pass it to BLHtoXYZ; same-datum cases write it back unchanged.
                        Select Case cboHemoi.Text
                            Case "WGS84 (XY)"
                                ' Output without height from input with height: only cells 4 and 5
                                ' are written, so cell 6 keeps whatever it held before.
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
                            Case "WGS84 (BL)"
                                ' Same datum, angle output. The input height is read but not
                                ' written, because this output has no height cell.
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
                            Case "VN2000 (XY)"
                                ' The input height H goes into the Cartesian conversion here
                                ' and is then replaced by the height after the shift.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                ' WGS84 to VN2000, starting from a point at its real height rather
                                ' than 0.
                                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
                            Case "VN2000 (BL)"
                                ' The input height takes part in the shift even though only
                                ' the angles are written out.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
                            Case "WGS84 (XYH)"
                                ' Same datum, grid with height. Only the projection changes, which
                                ' is why H can be copied through below.
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
                                ' Same datum: the input height is written back unchanged,
                                ' since reprojection does not change height.
                                Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
                            Case "WGS84 (BLH)"
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
                                ' Same datum: the input height is passed through next to the
                                ' packed angles.
                                Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
                            Case "VN2000 (XYH)"
                                ' The only difference from the VN2000 (XY) case above is that the
                                ' shifted height is also written, in cell 6.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
                                ' The height written here is the one after the shift, not the
                                ' input value.
                                Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
                            Case "VN2000 (BLH)"
                                ' Shift from the input height, then write packed angles with the
                                ' shifted height in cell 6.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
                                Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
                        End Select
                    End If
                Next
            ' WGS84 latitude/longitude with height: angles in columns 1 and 2, height in
            ' column 3, outputs in columns 4, 5 and 6.
            Case "WGS84 (BLH)"
                ' WGS84 angles with height. This is the only loop that calls DoEvents.
                For i = 0 To Table1.RowCount - 1
                    ProgressBar1.Value = i
                    ' Every 5000 rows, counting row 0, queued window messages are processed so
                    ' the form repaints and the progress bar moves. This also lets other event
                    ' handlers, including clicks on this form, run in the middle of the loop.
                    ' Only this input branch yields like this; the other loops keep the UI
                    ' thread busy until they finish.
                    If i Mod 5000 = 0 Then Application.DoEvents()
                    ' Both angle cells must be non-empty. The height cell in column 3 is read
                    ' further down, whether or not it holds anything.
                    If Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
                        dong = Table1.Rows(i).Cells(1).Value.ToString
                        TachXau(dong)
                        B = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
                        B = B * Math.PI / 180
                        dong = Table1.Rows(i).Cells(2).Value.ToString
                        TachXau(dong)
                        L = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
                        L = L * Math.PI / 180
                        ' Column 3 is the height here, so it must not be used as an output
                        ' column in this branch.
                        H = DocSo(Table1.Rows(i).Cells(3).Value)
                        ' H now holds the input height. The cases below either pass it through or
                        ' feed it into the shift.
                        Select Case cboHemoi.Text
                            Case "WGS84 (XY)"
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                ' Because DoEvents can run during this loop, the user can edit the
                                ' output boxes mid-run. Later rows then use the new meridian, and
                                ' an invalid edit makes this parse throw, ending the run at
                                ' LoiChuyenDoi.
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
                            Case "WGS84 (BL)"
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
                            Case "VN2000 (XY)"
                                ' The input height, not 0, is the starting point for the
                                ' WGS84-to-VN2000 shift.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
                            Case "VN2000 (BL)"
                                ' The height takes part in the shift even though only the angles
                                ' are written.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
                            ' Same datum: the projection changes and the input height is copied
                            ' unchanged to cell 6.
                            Case "WGS84 (XYH)"
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
                            Case "WGS84 (BLH)"
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
                                ' Same datum: the input height passes through unchanged.
                                Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
                            ' Shift from the input height, then reprojection onto the output
                            ' meridian, with the shifted height in cell 6.
                            Case "VN2000 (XYH)"
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
                            ' Shift from the input height, then packed angles with the shifted
                            ' height.
                            Case "VN2000 (BLH)"
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
                                Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
                        End Select
                    End If
                Next
            ' VN2000 grid with height: input projection from k and a, height from column 3,
            ' outputs in columns 4 to 6.
            Case "VN2000 (XYH)"
                ' VN2000 grid with height. The structure matches the WGS84 grid-with-height
                ' branch, but the shift runs in the opposite direction.
                For i = 0 To Table1.RowCount - 1
                    ProgressBar1.Value = i
                    If Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
                        X = DocSo(Table1.Rows(i).Cells(1).Value)
                        Y = DocSo(Table1.Rows(i).Cells(2).Value)
                        XYtoBL(aa, bb, k, X, Y, a)
                        MangXau = Split(XYtoBL(aa, bb, k, X, Y, a), " ")
                        B = Val(MangXau(0))
                        L = Val(MangXau(1))
                        ' Read after B and L, and before the inner Select, so every case can use
                        ' it.
                        H = DocSo(Table1.Rows(i).Cells(3).Value)
                        Select Case cboHemoi.Text
                            Case "WGS84 (XY)"
                                ' The VN2000 position at its real height becomes Earth-centred
                                ' coordinates before the shift to WGS84.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                ' VN2000 to WGS84, starting from the input height H rather
                                ' than 0.
                                MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
                            Case "WGS84 (BL)"
                                ' The height feeds the shift, but only the angles are written for
                                ' this output.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
                            Case "VN2000 (XY)"
                                ' Same datum: only a change of scale and meridian, so the height
                                ' is not used.
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
                            Case "VN2000 (BL)"
                                ' Same datum, packed angles only. Cell 6 is not written.
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
                            Case "WGS84 (XYH)"
                                ' The height after the shift goes to cell 6, next to the
                                ' reprojected grid values.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
                            Case "WGS84 (BLH)"
                                ' Shift to WGS84 from the input height, then packed angles with
                                ' the shifted height.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
                                Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
                            Case "VN2000 (XYH)"
                                ' Same datum, grid with height: the projection changes and the
                                ' input height is copied to cell 6.
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
                                ' Same datum: the input height passes through unchanged.
                                Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
                            Case "VN2000 (BLH)"
                                ' Same datum: packed angles with the input height copied through
                                ' unchanged.
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
                                Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
                        End Select
                    End If
                Next
            ' VN2000 latitude/longitude with height: angles are split as DMS, height comes
            ' from column 3, outputs go to columns 4 to 6.
            Case "VN2000 (BLH)"
                ' VN2000 angles with height. As in the other non-WGS84-BLH loops, there is no
                ' DoEvents call.
                For i = 0 To Table1.RowCount - 1
                    ProgressBar1.Value = i
                    If Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
                        dong = Table1.Rows(i).Cells(1).Value.ToString
                        TachXau(dong)
                        B = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
                        B = B * Math.PI / 180
                        dong = Table1.Rows(i).Cells(2).Value.ToString
                        TachXau(dong)
                        L = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
                        L = L * Math.PI / 180
                        ' This must come after both TachXau calls. Column 3 is read with DocSo,
                        ' not split like the angle cells.
                        H = DocSo(Table1.Rows(i).Cells(3).Value)
                        Select Case cboHemoi.Text
                            Case "WGS84 (XY)"
                                ' The shift to WGS84 starts from the real height taken from column
                                ' 3.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                ' VN2000 to WGS84, starting from the input height H.
                                MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
                            Case "WGS84 (BL)"
                                ' Shift from the input height to WGS84 angles. The shifted height
                                ' is not written for this output.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
                            Case "VN2000 (XY)"
                                ' Same datum: VN2000 angles are projected directly, and the height
                                ' is not used.
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
                            Case "VN2000 (BL)"
                                ' Same datum: the angles are only repacked, and cell 6 is left
                                ' untouched.
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
                            Case "WGS84 (XYH)"
                                ' Shift to WGS84, reproject, and write the shifted height to cell
                                ' 6.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
                            Case "WGS84 (BLH)"
                                ' Shift from VN2000 at the input height to WGS84 angles.
                                MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Z = Val(MangXau(2))
                                MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                                B = Val(MangXau(0))
                                L = Val(MangXau(1))
                                H = Val(MangXau(2))
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
                                ' The height after the VN2000-to-WGS84 shift, written next to
                                ' the packed angles.
                                Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
                            Case "VN2000 (XYH)"
                                ' Same datum: reprojection with the input height copied unchanged
                                ' to cell 6.
                                If CboMuichieumoi.Text = "3*" Then ll = 0.9999 Else ll = 0.9996
                                bMoi = txtDomoi.Text + txtPhutmoi.Text / 60
                                bMoi = bMoi * Math.PI / 180
                                MangXau = Split(BLtoXY(aa, bb, ll, B, L, bMoi), " ")
                                X = Val(MangXau(0))
                                Y = Val(MangXau(1))
                                Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
                                Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
                            Case "VN2000 (BLH)"
                                ' Same datum: the angles are repacked, and the input height
                                ' follows.
                                deg = B * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
                                deg = L * 180 / Math.PI
                                de = Fix(deg)
                                mi = Fix((deg - de) * 60)
                                se = ((deg - de) * 60 - mi) * 60
                                deg = de * 10000 + mi * 100 + se
                                Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
                                ' Same datum: the input height passes through unchanged.
                                Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
                        End Select
                    End If
                Next
        End Select
        ' Reached unless a meridian check or a conversion error above stopped the run.
        ProgressBar1.Visible = False
        ' Switches back to skipping errors for the closing steps. A failure in Soluong, in the
        ' report call or in opening the file moves on to the next statement instead of reaching
        ' LoiChuyenDoi.
        On Error Resume Next
        ' Runs whether or not any row was converted.
        Soluong()
        ' The report is written and offered only when nd is above 0 after Soluong() runs.
        If nd > 0 Then
            ' Called only when nd is above 0. An error raised inside it that reaches this method
            ' is skipped, and the Coloi test then decides whether the viewing prompt appears.
            GhiKetQuaRaTepWord()
            ' When Coloi is True the method ends here without asking about Word. The bar has
            ' already been hidden on this path.
            If Coloi Then Exit Sub
            ' The prompt asks whether to view the result in Word. Process.Start on a .doc path
            ' opens it with whatever program the system associates with .doc files. The path
            ' is the user's Documents folder plus "\CalviMex\KQCDWGS84VN2000.doc". If the file
            ' is not there, Process.Start throws and the statement is skipped without a
            ' message.
            sFile = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQCDWGS84VN2000.doc" : If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Thông báo") = MsgBoxResult.Yes Then System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQCDWGS84VN2000.doc")
        End If
        ' Keeps the normal path out of the handler. Without it, every finished run would fall into
        ' LoiChuyenDoi and show an error message with an empty description.
        Exit Sub
' Reached only through the On Error GoTo set before the conversion. Rows already written stay in
' the grid, and nothing after this handler runs Soluong or the report.
LoiChuyenDoi:
        ' The bar is hidden before the message box, so it does not stay visible behind the
        ' message.
        ProgressBar1.Visible = False
        ' Err.Description carries the message of the error that stopped the run, such as a failed
        ' number conversion or an index past the end of MangXau. The method ends after this.
        MsgBox("Lỗi khi chuyển đổi: " & Err.Description, MsgBoxStyle.Critical, "Thông báo")
    End Sub
End Class
