' Converts a table of survey points between WGS84 and VN2000, each given either as projected grid
' coordinates (XY) or as latitude and longitude (BL), with or without a height column. The click
' handler reads every filled row and turns it into latitude and longitude in radians on the source
' datum. When the target datum differs, the point goes through geocentric XYZ, a datum shift and
' back again. The point is then projected to the new central meridian or written as packed
' degrees, minutes and seconds into the columns after the input. Results pass between the helper
' routines as space-separated strings that are split into MangXau and read back with Val. After
' the table is filled, a report file is written, loaded into the document form and optionally
' opened in its associated program.
Partial Friend Class frmCDWGS84VN2000
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Runs the whole conversion for the current contents of Table1, chosen by two combo boxes. The
	''' outer Select on cboHecu decides how a row is read: grid X and Y through XYtoBL with the old
	''' meridian and scale, or degree parts through TachXau. The inner Select on cboHemoi decides
	''' what is written back. Both Selects compare exact texts. If cboHecu holds any other text, no
	''' loop runs and the table is left as it was, but the report step at the end still runs.
	''' </summary>
	Private Sub Command1_Click(ByVal sender As System.Object, _
						  ByVal e As System.EventArgs) Handles Command1.Click
		' Until the meridians have been read, any runtime error resumes at the next statement.
		' After that, a runtime error stops the conversion and is reported at LoiChuyenDoi, so no
		' row is written from an earlier row's values. The report step at the end again resumes
		' past errors.
		On Error Resume Next
		' Coloi is cleared before the run and tested again right after GhiKetQuaRaTepWord. A True
		' value at that point ends the handler before the result file is loaded, so clearing it
		' here keeps a flag left from an earlier click from cutting this run short.
		Coloi = False
		
		' L0 and LoMoi are first set in degrees from the text boxes and only later turned into
		' radians. L0 is converted once, before the loops. LoMoi is converted again inside each
		' branch that needs it. scale0 and scaleMoi are the projection scale factors for the old
		' and the new grid.
		Dim L0, LoMoi, scale0, scaleMoi As Double

		' The bar's range runs from 0 to the row count, while the loops assign values from 0 to
		' RowCount - 1. Every assignment therefore stays inside the range the ProgressBar accepts.
		' With an empty table the maximum is 0 and no loop body runs.
		ProgressBar1.Visible = True
		ProgressBar1.Minimum = 0
		ProgressBar1.Maximum = Table1.RowCount
		
		' aa and bb are the semi-major and semi-minor axes of the WGS84 ellipsoid in metres. The
		' same pair is passed to every projection and XYZ routine, for VN2000 points too. The
		' difference between the two datums is carried only by the XYZ shift routines.
		aa = 6378137
		bb = 6356752.31424783
		
		' Selects the old grid's scale factor. Only the exact text "3*" gives 0.9999; any other
		' text, empty included, gives 0.9996. The value matters only for grid sources, where it is
		' passed to XYtoBL.
		If CboMuichieucu.Text = "3*" Then scale0 = 0.9999 Else scale0 = 0.9996
		' The text boxes become numbers through the + and / operators: degrees plus minutes over
		' 60. Example: 105 and 45 give 105.75 degrees, which the next step turns into about
		' 1.845686 radians. An empty or non-numeric box raises a conversion error; for grid input
		' the run then stops with a message.
		Err.Clear()
		L0 = txtDocu.Text + txtPhutcu.Text / 60
		' The check only stops the run when the old system is a grid system; the test on "(XY"
		' matches both "(XY)" and "(XYH)". For latitude/longitude sources the old meridian is
		' never used, so a bad box there is ignored and L0 keeps its default of 0.
		If Err.Number <> 0 And cboHecu.Text.Contains("(XY") Then
			ProgressBar1.Visible = False
			' The run stops before any row is touched, so the table keeps its previous values.
			MsgBox("Kinh tuyến trục của hệ cũ không hợp lệ.", MsgBoxStyle.Exclamation, "Thông báo")
			Exit Sub
		End If
		' Err is cleared again so an error from the old meridian cannot be mistaken for one from
		' the new meridian.
		Err.Clear()
		' This value is computed only for validation and is not used as such. Every branch that
		' projects to a grid reads the text boxes again and converts the result to radians itself.
		LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
		' The check covers exactly the targets whose branches recompute LoMoi: "WGS84 (XY)",
		' "WGS84 (XYH)", "VN2000 (XY)" and "VN2000 (XYH)". Those recomputations inside the loops
		' therefore cannot fail once this check has passed. For latitude/longitude targets the new
		' meridian boxes may hold anything.
		If Err.Number <> 0 And cboHemoi.Text.Contains("(XY") Then
			ProgressBar1.Visible = False
			MsgBox("Kinh tuyến trục của hệ mới không hợp lệ.", MsgBoxStyle.Exclamation, "Thông báo")
			Exit Sub
		End If
		' XYtoBL receives the meridian in radians, and L0 keeps that value unchanged for every row
		' of the run.
		L0 = L0 * Pi / 180
		' Rows converted before an error keep the values already written into their output cells.
		' Rows after the failing one keep their old contents. Because the handler ends the method,
		' the report step does not run after an error.
		On Error GoTo LoiChuyenDoi
		
		'+ TÍNH KINH TUYẾN MỚI +
		Select Case cboHecu.Text
			' Grid source without height. Input X and Y sit in columns 1 and 2, and results go to
			' columns 3 and 4, plus 5 for height targets. Each row is first taken back to WGS84
			' latitude and longitude on the old meridian.
			Case "WGS84 (XY)"
				' Every row is visited, including ones with blank inputs. Those are filtered out
				' by the check on the next line, so their output cells stay as they were.
				For i = 0 To Table1.RowCount - 1
					ProgressBar1.Value = i
					' Both input cells must hold a value for the row to be converted. A row with
					' only X or only Y filled is skipped without any message. VB's And evaluates
					' both sides, so both cells are read in every case.
					If Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
						
						' DocSo reads a comma as the decimal point, like '.'. Text that does not
						' start with a number gives 0, not an error.
						X = DocSo(Table1.Rows(i).Cells(1).Value)
						Y = DocSo(Table1.Rows(i).Cells(2).Value)
						Call XYtoBL(aa, bb, scale0, X, Y, L0)
						' XYtoBL returns latitude and longitude in radians as one space-separated
						' string. Val reads each part up to the first character it cannot parse
						' and accepts only '.' as the decimal point, so the two routines must
						' agree on that text form.
						MangXau = Split(XYtoBL(aa, bb, scale0, X, Y, L0), " ")
						B = Val(MangXau(0))
						L = Val(MangXau(1))
						
						' The inner Select on cboHemoi decides the output. Targets on the same
						' datum as the source skip the XYZ steps. Targets on the other datum go
						' through BLHtoXYZ, the shift routine and XYZtoBLH before the result is
						' formatted.
						Select Case cboHemoi.Text
							Case "WGS84 (XY)"
								' Same rule as for the old grid: "3*" gives 0.9999 and anything
								' else 0.9996.
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								' The meridian is read from the same text boxes on every row, so
								' every row is projected to one and the same meridian. Example:
								' 104 degrees and 30 minutes give 104.5 degrees, which the next
								' line turns into about 1.823869 radians.
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								' Projects the WGS84 latitude and longitude onto the new meridian
								' with the new scale. With both systems on WGS84 grid this amounts
								' to moving a point from one zone or meridian to another.
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								' The format string comes straight from cboFomatCoor. Format
								' therefore decides the number of decimals and the separators
								' shown in the table.
								Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
								
							Case "WGS84 (BL)"
								' Packs an angle into one number of the form degrees*10000 +
								' minutes*100 + seconds. Example: 21.5125 degrees gives de = 21,
								' mi = Fix(30.75) = 30 and se = 0.75*60 = 45, so the cell shows
								' 213045 formatted with cboFomatAngle. Fix truncates toward zero,
								' so a negative angle gives negative degrees, minutes and seconds
								' alike. For example, -10.5 degrees gives -103000.
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
								
								' The longitude is packed with the same steps and reuses deg, de,
								' mi and se, so the latitude's values are overwritten only after
								' they have been written to the cell.
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
							' Crossing to VN2000 from a source without height. The point is taken
							' to geocentric XYZ at height 0 and shifted with the parameter set
							' chosen by optTSBTNMT. It is then turned back into latitude,
							' longitude and height before being projected with the new meridian.
							Case "VN2000 (XY)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								' The Boolean from optTSBTNMT is passed straight to the shift
								' routine, so that option button alone chooses which parameter set
								' is applied to every row of this run.
								MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								' XYZtoBLH uses the same aa and bb as BLHtoXYZ. The height it
								' returns is the ellipsoidal height after the shift, and this grid
								' target without height does not write it anywhere.
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
								
							' Same datum shift as the grid case, but the result is written as
							' packed angles. Only B and L are taken from XYZtoBLH, so H keeps
							' whatever value it had before.
							Case "VN2000 (BL)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								
							' Same-datum grid target with a height column. The source has no
							' height, so the height cell is filled with 0 in the coordinate
							' format.
							Case "WGS84 (XYH)"
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(0, cboFomatCoor.Text)
								
							' Same-datum angle target with a height column. Latitude and longitude
							' are packed as for the plain BL target, and the height cell again
							' gets 0 because no height was read.
							Case "WGS84 (BLH)"
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								Table1.Rows(i).Cells(5).Value = Format(0, cboFomatCoor.Text)
								
							' Unlike the same-datum case, the height written here is the one
							' returned by XYZtoBLH. It starts from 0 before the shift, so the
							' output shows how far the datum shift moves a point lying on the
							' ellipsoid.
							Case "VN2000 (XYH)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(H, cboFomatCoor.Text)
								
								
							' Same chain as the VN2000 grid target, but latitude and longitude are
							' written as packed angles and the shifted height goes into column 5.
							Case "VN2000 (BLH)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								Table1.Rows(i).Cells(5).Value = Format(H, cboFomatCoor.Text)
						End Select
					End If
				Next i
				
			' Latitude/longitude source without height. Each of columns 1 and 2 is read as text
			' and split by TachXau into degree, minute and second parts. Results go to columns 3
			' and 4, plus 5 for height targets.
			Case "WGS84 (BL)"
				For i = 0 To Table1.RowCount - 1
					ProgressBar1.Value = i
					If Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
						
						' The next lines read MangXau right after TachXau, so they depend on
						' TachXau leaving the split parts of dong in that array in the order
						' degrees, minutes, seconds.
						dong = Table1.Rows(i).Cells(1).Value.ToString
						TachXau(dong)
						' Degrees, minutes and seconds are summed into decimal degrees and then
						' converted to radians. Example: parts 21, 30 and 45 give 21 + 0.5 +
						' 0.0125 = 21.5125 degrees, or about 0.375463 radians. Val turns a part it
						' cannot read into 0 rather than raising an error.
						B = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
						B = B * Pi / 180
						
						dong = Table1.Rows(i).Cells(2).Value.ToString
						TachXau(dong)
						' Longitude is read the same way. It reuses dong and MangXau, so the
						' latitude has to be computed before this second split.
						L = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
						L = L * Pi / 180
						
						Select Case cboHemoi.Text
							' Projects the typed latitude and longitude straight onto the new
							' WGS84 grid, with no datum change and no old meridian involved.
							Case "WGS84 (XY)"
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
								
							' Same datum and same form: the angles are only repacked. The output
							' may still differ in appearance from the input, because the parts are
							' recombined into one packed number and formatted with cboFomatAngle.
							Case "WGS84 (BL)"
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								
							' Same XYZ chain as for a grid source, starting from the typed angles
							' at height 0.
							Case "VN2000 (XY)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
								
							Case "VN2000 (BL)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								
							' No height was read from the row, so the height cell gets 0 alongside
							' the projected X and Y.
							Case "WGS84 (XYH)"
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(0, cboFomatCoor.Text)
								
							Case "WGS84 (BLH)"
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								Table1.Rows(i).Cells(5).Value = Format(0, cboFomatCoor.Text)
								
							' The height written is the shifted height from XYZtoBLH, computed
							' from a starting height of 0.
							Case "VN2000 (XYH)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(H, cboFomatCoor.Text)
								
							Case "VN2000 (BLH)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								Table1.Rows(i).Cells(5).Value = Format(H, cboFomatCoor.Text)
						End Select
					End If
				Next i
				
			' VN2000 grid source without height. It is read exactly like the WGS84 grid source,
			' with the old meridian and scale0. Here the WGS84 targets are the ones that need the
			' datum shift.
			Case "VN2000 (XY)"
				For i = 0 To Table1.RowCount - 1
					ProgressBar1.Value = i
					If Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
						
						X = DocSo(Table1.Rows(i).Cells(1).Value)
						Y = DocSo(Table1.Rows(i).Cells(2).Value)
						Call XYtoBL(aa, bb, scale0, X, Y, L0)
						' The latitude and longitude obtained here are on the VN2000 datum. They
						' go to BLHtoXYZ unchanged only for the WGS84 targets, which then shift
						' them.
						MangXau = Split(XYtoBL(aa, bb, scale0, X, Y, L0), " ")
						B = Val(MangXau(0))
						L = Val(MangXau(1))
						
						Select Case cboHemoi.Text
							Case "WGS84 (XY)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								' The shift runs in the opposite direction, VN2000 to WGS84, with
								' the same optTSBTNMT choice of parameters as the forward routine.
								MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
								
							Case "WGS84 (BL)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
							' Both grids are on VN2000, so the point is only reprojected to the
							' new meridian and scale.
							Case "VN2000 (XY)"
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
								
							Case "VN2000 (BL)"
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								
							' The height column receives the height after shifting to WGS84,
							' starting from 0 on the VN2000 ellipsoid.
							Case "WGS84 (XYH)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(H, cboFomatCoor.Text)
								
							Case "WGS84 (BLH)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								Table1.Rows(i).Cells(5).Value = Format(H, cboFomatCoor.Text)
								
							' No datum change and no source height, so X and Y are reprojected and
							' the height cell gets 0.
							Case "VN2000 (XYH)"
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(0, cboFomatCoor.Text)
								
							Case "VN2000 (BLH)"
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								Table1.Rows(i).Cells(5).Value = Format(0, cboFomatCoor.Text)
						End Select
					End If
				Next i
				
			' VN2000 latitude/longitude source without height. The cells are split by TachXau as
			' for the WGS84 angle source; the WGS84 targets then apply the VN2000 to WGS84 shift.
			Case "VN2000 (BL)"
				For i = 0 To Table1.RowCount - 1
					ProgressBar1.Value = i
					If Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
						
						dong = Table1.Rows(i).Cells(1).Value.ToString
						TachXau(dong)
						B = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
						B = B * Pi / 180
						
						dong = Table1.Rows(i).Cells(2).Value.ToString
						TachXau(dong)
						L = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
						L = L * Pi / 180
						
						Select Case cboHemoi.Text
							Case "WGS84 (XY)"
								' The typed VN2000 angles are placed at height 0 before the shift,
								' since this source has no height column.
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
								
							Case "WGS84 (BL)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
							Case "VN2000 (XY)"
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
								
							' Same datum and same form, so the typed angles are only repacked into
							' the degrees*10000 + minutes*100 + seconds layout.
							Case "VN2000 (BL)"
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								
							Case "WGS84 (XYH)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(H, cboFomatCoor.Text)
								
							Case "WGS84 (BLH)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								Table1.Rows(i).Cells(5).Value = Format(H, cboFomatCoor.Text)
								
							Case "VN2000 (XYH)"
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(3).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(4).Value = Format(Y, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(0, cboFomatCoor.Text)
								
							Case "VN2000 (BLH)"
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(3).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								Table1.Rows(i).Cells(5).Value = Format(0, cboFomatCoor.Text)
						End Select
					End If
				Next i
				
			' Grid source with height. X, Y and H are read from columns 1 to 3, so every output
			' lands one column further right, in columns 4, 5 and 6. The row check still looks
			' only at columns 1 and 2, so an empty height cell does not skip the row.
			Case "WGS84 (XYH)"
				For i = 0 To Table1.RowCount - 1
					ProgressBar1.Value = i
					If Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
						
						X = DocSo(Table1.Rows(i).Cells(1).Value)
						Y = DocSo(Table1.Rows(i).Cells(2).Value)
						Call XYtoBL(aa, bb, scale0, X, Y, L0)
						MangXau = Split(XYtoBL(aa, bb, scale0, X, Y, L0), " ")
						B = Val(MangXau(0))
						L = Val(MangXau(1))
						' The height is read with DocSo like the coordinates, so text that does
						' not start with a number gives a height of 0.
						H = DocSo(Table1.Rows(i).Cells(3).Value)
						
						Select Case cboHemoi.Text
							Case "WGS84 (XY)"
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								' Same-datum grid target without height. The row's height is read
								' but not written, and X and Y go to columns 4 and 5.
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
								
							Case "WGS84 (BL)"
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
								
							Case "VN2000 (XY)"
								' Unlike the sources without height, this chain starts from the
								' row's own height, so both the shift and the returned latitude
								' and longitude take the point's height into account.
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
								
							Case "VN2000 (BL)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
								
							' Same datum, so the height read from the row is copied to column 6
							' unchanged next to the reprojected X and Y.
							Case "WGS84 (XYH)"
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
								Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
								
							Case "WGS84 (BLH)"
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
								Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
								
							' The height written to column 6 is the shifted value from XYZtoBLH,
							' not the one typed in the row.
							Case "VN2000 (XYH)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
								Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
								
							Case "VN2000 (BLH)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
								Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
						End Select
					End If
				Next i
				
				
			' Latitude/longitude source with height. Angle parts come from columns 1 and 2 through
			' TachXau and the height from column 3, and results go to columns 4, 5 and 6.
			Case "WGS84 (BLH)"
				For i = 0 To Table1.RowCount - 1
					ProgressBar1.Value = i
					' Every 5000 rows, starting with row 0, pending window messages are processed
					' so the form can repaint and the progress bar moves during a long run. This
					' is the only source branch that does so.
					If i Mod 5000 = 0 Then System.Windows.Forms.Application.DoEvents()
					If Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
						
						dong = Table1.Rows(i).Cells(1).Value.ToString
						TachXau(dong)
						B = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
						B = B * Pi / 180
						
						dong = Table1.Rows(i).Cells(2).Value.ToString
						TachXau(dong)
						L = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
						L = L * Pi / 180
						
						' The height is read after both angle cells, and its value reaches the XYZ
						' routines unchanged for every target that crosses datums.
						H = DocSo(Table1.Rows(i).Cells(3).Value)
						
						Select Case cboHemoi.Text
							Case "WGS84 (XY)"
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
								
							Case "WGS84 (BL)"
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
								
								
							' The typed height goes into BLHtoXYZ, and the shifted height replaces
							' H but is not written for this grid target without height.
							Case "VN2000 (XY)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
								
							Case "VN2000 (BL)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
								
								
							Case "WGS84 (XYH)"
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
								Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
								
							' Same datum, so the angles are repacked and the typed height goes to
							' column 6 as it was read.
							Case "WGS84 (BLH)"
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
								Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
								
							Case "VN2000 (XYH)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
								Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
								
							Case "VN2000 (BLH)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
								Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
								
						End Select
					End If
				Next i
				
			' VN2000 grid source with height. It is read like the WGS84 grid source with height,
			' with outputs in columns 4, 5 and 6; the WGS84 targets apply the VN2000 to WGS84
			' shift to the point at its own height.
			Case "VN2000 (XYH)"
				For i = 0 To Table1.RowCount - 1
					ProgressBar1.Value = i
					If Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
						X = DocSo(Table1.Rows(i).Cells(1).Value)
						Y = DocSo(Table1.Rows(i).Cells(2).Value)
						Call XYtoBL(aa, bb, scale0, X, Y, L0)
						MangXau = Split(XYtoBL(aa, bb, scale0, X, Y, L0), " ")
						B = Val(MangXau(0))
						L = Val(MangXau(1))
						' The height is read only after XYtoBL, but XYtoBL does not use it, so the
						' order of these reads does not affect the result.
						H = DocSo(Table1.Rows(i).Cells(3).Value)
						
						Select Case cboHemoi.Text
							Case "WGS84 (XY)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
								
							Case "WGS84 (BL)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
								
								
							' Same-datum grid target without height: the typed height is dropped
							' and only X and Y are reprojected.
							Case "VN2000 (XY)"
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
								
							Case "VN2000 (BL)"
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
								
							Case "WGS84 (XYH)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
								Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
								
							Case "WGS84 (BLH)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
								Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
								
							' Both grids are VN2000, so the typed height is written back unchanged
							' in column 6.
							Case "VN2000 (XYH)"
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
								Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
								
							Case "VN2000 (BLH)"
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
								Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
								
						End Select
					End If
				Next i
				
			' VN2000 latitude/longitude source with height, read like the WGS84 angle source with
			' height. Only the WGS84 targets go through the datum shift.
			Case "VN2000 (BLH)"
				For i = 0 To Table1.RowCount - 1
					ProgressBar1.Value = i
					If Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
						
						dong = Table1.Rows(i).Cells(1).Value.ToString
						TachXau(dong)
						B = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
						B = B * Pi / 180
						
						dong = Table1.Rows(i).Cells(2).Value.ToString
						TachXau(dong)
						L = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
						L = L * Pi / 180
						
						H = DocSo(Table1.Rows(i).Cells(3).Value)
						
						Select Case cboHemoi.Text
							Case "WGS84 (XY)"
								' The point is shifted at its typed height, and the WGS84 grid
								' target then keeps only the projected X and Y.
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
								
							Case "WGS84 (BL)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
								
							Case "VN2000 (XY)"
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
								
							Case "VN2000 (BL)"
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
								
								
							Case "WGS84 (XYH)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
								Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
								
							Case "WGS84 (BLH)"
								MangXau = Split(BLHtoXYZ(aa, bb, B, L, H), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								Z = Val(MangXau(2))
								
								MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
								B = Val(MangXau(0))
								L = Val(MangXau(1))
								H = Val(MangXau(2))
								
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
								Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
								
							Case "VN2000 (XYH)"
								If CboMuichieumoi.Text = "3*" Then scaleMoi = 0.9999 Else scaleMoi = 0.9996
								LoMoi = txtDomoi.Text + txtPhutmoi.Text / 60
								LoMoi = LoMoi * Pi / 180
								
								MangXau = Split(BLtoXY(aa, bb, scaleMoi, B, L, LoMoi), " ")
								X = Val(MangXau(0))
								Y = Val(MangXau(1))
								
								Table1.Rows(i).Cells(4).Value = Format(X, cboFomatCoor.Text)
								Table1.Rows(i).Cells(5).Value = Format(Y, cboFomatCoor.Text)
								Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
								
							' No conversion takes place for this same-system pair: the angles are
							' repacked and the height is copied as read.
							Case "VN2000 (BLH)"
								deg = B * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(4).Value = Format(deg, cboFomatAngle.Text)
								
								deg = L * 180 / Pi
								de = Fix(deg)
								mi = Fix((deg - de) * 60)
								se = ((deg - de) * 60 - mi) * 60
								deg = de * 10000 + mi * 100 + se
								
								Table1.Rows(i).Cells(5).Value = Format(deg, cboFomatAngle.Text)
								Table1.Rows(i).Cells(6).Value = Format(H, cboFomatCoor.Text)
								
						End Select
					End If
				Next i
				
		End Select
		
		' The bar is hidden once every row has been handled. From here on errors are skipped
		' again, so a failure in the report steps leaves the converted table in place without any
		' message.
		ProgressBar1.Visible = False
		On Error Resume Next
		
		Soluong()
		' The report is produced only when the value of nd is above zero after Soluong has run.
		' Otherwise the method ends quietly with the table filled.
		If nd > 0 Then
			GhiKetQuaRaTepWord()
			' A set Coloi after writing the report ends the run here, before the result file is
			' loaded or offered for opening.
			If Coloi Then Exit Sub
			' The report path is fixed under the user's Documents folder, in a CalviMex subfolder,
			' and the same path is built again when the file is opened.
			sFile = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQCDWGS84VN2000.doc"
			' The file is loaded as RichText, so it must hold RTF content despite its .doc name.
			' Under Resume Next a failed load leaves the document form with its previous text and
			' gives no message.
			frmDocument.rtfText.LoadFile(sFile, System.Windows.Forms.RichTextBoxStreamType.RichText)
			' The window title shows only the major and minor parts of the application version,
			' followed by the loaded path.
			frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
			If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Thông báo") = MsgBoxResult.Yes Then
				' Process.Start on a file path opens it with whatever program the system
				' associates with .doc files.
				System.Diagnostics.Process.Start(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQCDWGS84VN2000.doc")
			End If
		End If
		' Ends the normal path so execution does not fall through into the error report below.
		Exit Sub
		
' Reached only from the conversion loops, where On Error GoTo is in force. The bar is hidden and
' Err.Description is shown. No report is produced, and output cells already written stay as they
' are.
LoiChuyenDoi:
		ProgressBar1.Visible = False
		MsgBox("Lỗi khi chuyển đổi: " & Err.Description, MsgBoxStyle.Critical, "Thông báo")
		
	End Sub
	
End Class
