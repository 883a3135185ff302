Partial Friend Class frmCDWGS84VN2000
    Inherits Form

    ''' <summary>
    ''' Rebuilds the point table and the two projection-setting groups from the pair of choices in
    ''' cboHecu (source) and cboHemoi (target). Column 0 is always the point name. The source
    ''' columns follow it, and then the target columns. XY and BL take two columns each, and XYH and
    ''' BLH take three with H last. So the count is 1 plus the source count plus the target count,
    ''' which gives 5, 6 or 7. Every branch sets the count, widths, colours and headings again,
    ''' because the previous layout could be any of the 64 combinations.
    ''' </summary>
    Private Sub cboHecu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboHecu.SelectedIndexChanged
        ' The Case labels must equal the combo item text exactly. A source text that matches none
        ' of the eight labels leaves the table and every control unchanged. The same happens if
        ' cboHemoi matches none of its eight labels, except that the source group has then already
        ' been switched.
        Select Case cboHecu.Text
            ' WGS84 grid source. Columns 1 and 2 take X and Y at width 100, and target columns
            ' start at index 3.
            Case "WGS84 (XY)"
                ' These eight source controls are always switched as one group: on for XY and XYH
                ' sources, off for BL and BLH sources.
                lbKTcu.Enabled = True
                ' Enabled = False on a text box or combo box only stops user input and greys it;
                ' the text or selection already in it stays. So switching the source to a BL form
                ' and back to an XY form brings these controls back with the same values. On a
                ' label it only changes how the caption is drawn.
                cboKTtruccu.Enabled = True
                txtDocu.Enabled = True
                txtPhutcu.Enabled = True
                lbDocu.Enabled = True
                lbPhutcu.Enabled = True
                lbMCcu.Enabled = True
                ' Nothing in this handler reads the values of the eight source controls. It only
                ' switches their Enabled state, so whatever the user put in them is left as it
                ' was.
                CboMuichieucu.Enabled = True
                ' The target half of the layout is decided by whatever cboHemoi shows at this
                ' moment. The table is therefore correct only for the current pair of choices, not
                ' for the source choice alone.
                Select Case cboHemoi.Text
                    ' WGS84 XY to WGS84 XY. Five columns, all 100 wide. Both projection groups are
                    ' on, so only the projection settings of the two sides tell the source from
                    ' the target; the headings repeat.
                    Case "WGS84 (XY)"
                        ' The eight target controls follow the same rule as the source group: on
                        ' for XY and XYH targets, off for BL and BLH targets.
                        lbKTmoi.Enabled = True
                        ' The Handles clause names only cboHecu.SelectedIndexChanged, so the
                        ' target group is switched here as a side effect of a new source choice.
                        ' Changing cboHemoi by itself does not raise this handler.
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' ColumnCount must be assigned before any Columns(n) access below, or the
                        ' higher indexes would not exist yet. Shrinking removes the last columns
                        ' together with their cells. Growing appends new text box columns with
                        ' default settings. Cells that remain keep their values under the new
                        ' headings. 5 = name + 2 source + 2 target.
                        Table1.ColumnCount = 5
                        ' Columns 1 and 2 are never given a back colour by this handler. No branch
                        ' makes them LightCyan, so source columns stay in whatever colour they
                        ' started with.
                        Table1.Columns(1).Width = 100
                        ' Widths are in pixels. All four data columns are 100 here, so the table
                        ' spans 400 besides column 0. The widest layout, BLH to BLH, reaches 680,
                        ' and the 2D-to-2D grid layouts are the narrowest.
                        Table1.Columns(2).Width = 100
                        ' In all 64 layouts X, Y and H columns are 100 wide and B and L columns
                        ' are 120 wide. A new layout can follow that rule column by column.
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        ' LightCyan marks the target columns. Column 3 must be recoloured here
                        ' even if it already exists, because every 3D-source layout leaves it
                        ' White as the source height column.
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        ' Column 4 is LightCyan in every one of the 64 layouts. This assignment
                        ' changes something only when the column is new or carries some other
                        ' colour.
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        ' Column 0 is re-headed in every branch, although its width and colour are
                        ' never touched here.
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        ' Each heading is the axis letter, a hyphen and the datum, then the unit
                        ' in parentheses: ( m ) for X, Y and H, and the degree, minute and second
                        ' marks for B and L. The point-name heading in column 0 is the only
                        ' heading outside this pattern.
                        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"

                        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
                        ' Source and target headings are identical in this branch, since both
                        ' sides are WGS84 grid values.
                        Table1.Columns(3).HeaderCell.Value = "X-WGS84 ( m )"
                        ' With identical headings on both sides, the LightCyan colour of columns 3
                        ' and 4 is the only visible mark that they are the target pair.
                        Table1.Columns(4).HeaderCell.Value = "Y-WGS84 ( m )"
                    ' WGS84 XY to WGS84 BL. Five columns, and the target B and L in columns 3 and
                    ' 4 are 120 wide. The target projection group is off.
                    Case "WGS84 (BL)"
                        ' A BL target takes no values from the eight target controls, so they are
                        ' switched off together. Their contents stay stored and come back into use
                        ' when an XY or XYH target is chosen again.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' Five columns is the count for every 2D-to-2D layout. Moving between two
                        ' such layouts keeps every column object and its cells, and only widths,
                        ' colours and headings change.
                        Table1.ColumnCount = 5
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        ' 120 for each geographic column, so this layout spans 100 + 100 + 120 +
                        ' 120 = 440 besides column 0.
                        Table1.Columns(3).Width = 120
                        Table1.Columns(4).Width = 120
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        ' The source headings X-WGS84 and Y-WGS84 are the same in all eight
                        ' branches under this source. Only columns 3 and up depend on cboHemoi.
                        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"

                        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
                        ' The doubled quote inside the literal is an escaped double quote, so the
                        ' heading reads B-WGS84 ( o ' " ), meaning degrees, minutes and seconds.
                        ' The BL columns are 120 wide instead of 100 to make room for that form.
                        Table1.Columns(3).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(4).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                    ' WGS84 XY to VN2000 XY. Five columns at 100, and both projection groups are
                    ' on.
                    Case "VN2000 (XY)"
                        ' Both sides are grid forms, so both groups stay on. This is one of the 16
                        ' layouts, XY or XYH on each side, in which all sixteen controls are
                        ' enabled.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The 400-pixel span and the colours match WGS84 XY to WGS84 XY. Only the
                        ' headings of columns 3 and 4 differ.
                        Table1.ColumnCount = 5
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"

                        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
                        ' The column positions match the WGS84-to-WGS84 layout exactly. The datum
                        ' in the target headings is the only change from it.
                        Table1.Columns(3).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "Y-VN2000 ( m )"
                    ' WGS84 XY to VN2000 BL. Five columns, target B and L at 120, target group
                    ' off.
                    Case "VN2000 (BL)"
                        ' This is a mixed layout: the source group stays on from the assignments
                        ' above while the target group goes off. Every grid source paired with a
                        ' BL or BLH target ends in this state.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        Table1.ColumnCount = 5
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        ' Widths 100, 100, 120 and 120 give 440 besides column 0, the same as for
                        ' the WGS84 BL target.
                        Table1.Columns(3).Width = 120
                        Table1.Columns(4).Width = 120
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"

                        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
                        ' VN2000 B and L use the same 120 width and the same degree-minute-second
                        ' heading form as WGS84 B and L. The datum in the heading is the only
                        ' difference.
                        Table1.Columns(3).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(4).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                    ' WGS84 XY to WGS84 XYH. Six columns, and the target X, Y and H take indexes 3
                    ' to 5.
                    Case "WGS84 (XYH)"
                        ' XYH targets switch the target group on just as XY targets do. The extra
                        ' height column brings no control of its own.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' 6 = name + 2 source + 3 target, so index 5 is the target height.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        ' Five data columns at 100 give 500 besides column 0.
                        Table1.Columns(5).Width = 100
                        ' Column 5 may have just been created by the ColumnCount assignment, so
                        ' its sort mode and alignment are set here. This handler never sets these
                        ' two properties for columns 1 to 4, so those keep whatever they already
                        ' had.
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        ' MiddleRight draws cell text right-aligned and vertically centred, so
                        ' numbers of different lengths line up on their last digit.
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        ' All three target columns, 3 to 5, are coloured LightCyan.
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"

                        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "Y-WGS84 ( m )"
                        ' Index 5 is a height here, but in every 6-column layout with a 3D source
                        ' it is the target Y or L. Code that reads column 5 must look at both
                        ' combo texts, not only at ColumnCount.
                        Table1.Columns(5).HeaderCell.Value = "H-WGS84 ( m )"
                    ' WGS84 XY to WGS84 BLH. Six columns with target B, L at 120 and target H at
                    ' 100. Target group off.
                    Case "WGS84 (BLH)"
                        ' BLH targets switch the target group off just as BL targets do. The
                        ' height column does not change that.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 100 + 100 + 120 + 120 + 100 give 540 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 120
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 100
                        ' When column 5 survives from an earlier 6- or 7-column layout, it already
                        ' has these settings, and setting them again changes nothing.
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"

                        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(4).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        ' The target H keeps the metre unit and the 100 width even beside the
                        ' 120-wide B and L columns.
                        Table1.Columns(5).HeaderCell.Value = "H-WGS84 ( m )"
                    ' WGS84 XY to VN2000 XYH. Six columns at 100, both groups on.
                    Case "VN2000 (XYH)"
                        ' Both sides are grid forms, so all sixteen controls are on, as in the
                        ' WGS84 XYH target branch.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' This matches WGS84 XY to WGS84 XYH column by column: 500 besides column
                        ' 0, with three LightCyan target columns.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"

                        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "Y-VN2000 ( m )"
                        ' H-VN2000 sits at index 5, where the WGS84 XYH target branch puts
                        ' H-WGS84.
                        Table1.Columns(5).HeaderCell.Value = "H-VN2000 ( m )"
                    ' WGS84 XY to VN2000 BLH. Six columns, target B and L at 120, target group
                    ' off.
                    Case "VN2000 (BLH)"
                        ' The source group stays on and the target group goes off, the same mixed
                        ' state as the other BL and BLH targets under this source.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 100, 100, 120, 120 and 100 give 540 besides column 0, the
                        ' same as for the WGS84 BLH target.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 120
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"

                        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(4).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        ' This is the last target case under this source. Any other cboHemoi text
                        ' falls out of the inner Select and leaves the columns as they were.
                        Table1.Columns(5).HeaderCell.Value = "H-VN2000 ( m )"
                End Select
            ' WGS84 geographic source. The source projection group is off, and columns 1 and 2
            ' take B and L at width 120.
            Case "WGS84 (BL)"
                ' A geographic source switches the eight source controls off as one group, the
                ' same rule that applies to the target group. Their values are kept while they are
                ' disabled.
                lbKTcu.Enabled = False
                cboKTtruccu.Enabled = False
                txtDocu.Enabled = False
                txtPhutcu.Enabled = False
                lbDocu.Enabled = False
                lbPhutcu.Enabled = False
                lbMCcu.Enabled = False
                CboMuichieucu.Enabled = False
                ' The eight target cases below set the same target widths, colours and control
                ' states as under the XY sources. Only columns 1 and 2 differ.
                Select Case cboHemoi.Text
                    ' WGS84 BL to WGS84 XY. Five columns, with source B, L at 120 and target X, Y
                    ' at 100. Only the target group is on.
                    Case "WGS84 (XY)"
                        ' Only the grid side needs projection settings, so the target group is on
                        ' while the source group is off.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The widths 120 + 120 + 100 + 100 give 440 besides column 0. This mirrors
                        ' WGS84 XY to WGS84 BL.
                        Table1.ColumnCount = 5
                        ' The source columns are 120 here because they hold degree-minute-second
                        ' values.
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        ' B-WGS84 and L-WGS84 head columns 1 and 2 in all eight branches under
                        ' this source.
                        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "Y-WGS84 ( m )"
                    ' WGS84 BL to WGS84 BL. Both sides are geographic on the same datum, so both
                    ' groups are off and the headings repeat. Five columns, all 120.
                    Case "WGS84 (BL)"
                        ' This is one of the 16 layouts, BL or BLH on each side, in which all
                        ' sixteen controls end up disabled.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The four 120-wide angle columns give 480 besides column 0.
                        Table1.ColumnCount = 5
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 120
                        Table1.Columns(4).Width = 120
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        ' With identical headings on both sides, only the LightCyan colour of
                        ' columns 3 and 4 marks them as the target pair.
                        Table1.Columns(4).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                    ' WGS84 BL to VN2000 XY. Five columns: 120, 120, 100, 100. Target group on.
                    Case "VN2000 (XY)"
                        ' The target is a grid form, so its group goes on. The source group stays
                        ' off from the assignments above.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The widths 120, 120, 100 and 100 give 440 besides column 0, as for the
                        ' WGS84 XY target.
                        Table1.ColumnCount = 5
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "X-VN2000 ( m )"
                        ' The target X and Y keep the metre heading form, while the source columns
                        ' show angles.
                        Table1.Columns(4).HeaderCell.Value = "Y-VN2000 ( m )"
                    ' WGS84 BL to VN2000 BL. Five columns all 120, both groups off.
                    Case "VN2000 (BL)"
                        ' Both sides are geographic, so all sixteen controls end up disabled.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' Four angle columns at 120 give 480 besides column 0.
                        Table1.ColumnCount = 5
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 120
                        Table1.Columns(4).Width = 120
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        ' The source and target headings differ only in the datum, and the shape
                        ' matches the WGS84 BL target branch.
                        Table1.Columns(4).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                    ' WGS84 BL to WGS84 XYH. Six columns: source B, L at 120, then target X, Y, H
                    ' at 100.
                    Case "WGS84 (XYH)"
                        ' The target group goes on for the grid target and its height.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The widths 120 + 120 + 100 + 100 + 100 give 540 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        ' Column 5 is the target H here, and only 6- and 7-column layouts reach
                        ' this line, so the column is guaranteed to exist.
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "Y-WGS84 ( m )"
                        ' The height column carries the datum of the target side, WGS84 here.
                        Table1.Columns(5).HeaderCell.Value = "H-WGS84 ( m )"
                    ' WGS84 BL to WGS84 BLH. Six columns, 120 for the four angle columns and 100
                    ' for the target H. Both groups off.
                    Case "WGS84 (BLH)"
                        ' Both sides are geographic, so all sixteen controls end up disabled.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 120 × 4 + 100 give 580 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 120
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 100
                        ' Column 5 is the target H. It may have been created just above if the
                        ' previous layout had five columns.
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(4).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        ' Both B/L pairs keep the degree-minute-second heading, and only column 5
                        ' uses metres.
                        Table1.Columns(5).HeaderCell.Value = "H-WGS84 ( m )"
                    ' WGS84 BL to VN2000 XYH. Six columns, target group on.
                    Case "VN2000 (XYH)"
                        ' The target is a grid form, so the target group goes on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The widths 120, 120, 100, 100 and 100 give 540 besides column 0, as for
                        ' the WGS84 XYH target.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "Y-VN2000 ( m )"
                        ' H-VN2000 at index 5 matches the position of H-WGS84 in the WGS84 XYH
                        ' target branch.
                        Table1.Columns(5).HeaderCell.Value = "H-VN2000 ( m )"
                    ' WGS84 BL to VN2000 BLH. Six columns, both groups off. The widths add up to
                    ' 120 × 4 + 100 = 580 besides column 0.
                    Case "VN2000 (BLH)"
                        ' Both sides are geographic, so all sixteen controls end up disabled.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' Six columns with the target H at index 5, the same shape as the WGS84
                        ' BLH target branch under this source.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 120
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(4).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        ' This is the last target case under this source. An unmatched cboHemoi
                        ' text leaves the columns untouched, although the source group above has
                        ' already been switched off.
                        Table1.Columns(5).HeaderCell.Value = "H-VN2000 ( m )"
                End Select
            ' VN2000 grid source. It is handled like the WGS84 grid source, with columns 1 and 2
            ' holding VN2000 X and Y at 100.
            Case "VN2000 (XY)"
                ' A VN2000 grid source turns the eight source controls on, exactly as a WGS84 grid
                ' source does. The controls themselves carry no datum.
                lbKTcu.Enabled = True
                cboKTtruccu.Enabled = True
                txtDocu.Enabled = True
                txtPhutcu.Enabled = True
                lbDocu.Enabled = True
                lbPhutcu.Enabled = True
                lbMCcu.Enabled = True
                CboMuichieucu.Enabled = True
                ' The eight target branches below repeat the WGS84 XY source branches with VN2000
                ' headings in columns 1 and 2. The widths, colours and control states are
                ' identical.
                Select Case cboHemoi.Text
                    ' VN2000 XY to WGS84 XY. Five columns at 100, both groups on.
                    Case "WGS84 (XY)"
                        ' Both sides are grid forms, so all sixteen controls are on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' Five columns at 100 give 400 besides column 0.
                        Table1.ColumnCount = 5
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        ' X-VN2000 and Y-VN2000 head columns 1 and 2 in all eight branches under
                        ' this source.
                        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"

                        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "Y-WGS84 ( m )"
                    ' VN2000 XY to WGS84 BL. Five columns, target B, L at 120, target group off.
                    Case "WGS84 (BL)"
                        ' The source group stays on while the BL target switches the target group
                        ' off.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 100, 100, 120 and 120 give 440 besides column 0.
                        Table1.ColumnCount = 5
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 120
                        Table1.Columns(4).Width = 120
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"

                        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        ' Only the headings tell this layout apart from VN2000 XY to VN2000 BL,
                        ' which has the same widths and colours.
                        Table1.Columns(4).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                    ' VN2000 XY to VN2000 XY. Same system on both sides, so the headings repeat.
                    ' Both groups are on and only their settings differ.
                    Case "VN2000 (XY)"
                        ' Both sides are grid forms, so all sixteen controls stay enabled.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' Five columns at 100 give 400 besides column 0. Coming from another
                        ' 5-column layout, no column is added or removed.
                        Table1.ColumnCount = 5
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"

                        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "X-VN2000 ( m )"
                        ' The target headings are the same as columns 1 and 2, so the LightCyan
                        ' colour marks the output pair.
                        Table1.Columns(4).HeaderCell.Value = "Y-VN2000 ( m )"
                    ' VN2000 XY to VN2000 BL. Five columns, target B, L at 120, target group off.
                    Case "VN2000 (BL)"
                        ' The target group goes off for the BL target while the source group stays
                        ' on.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 100, 100, 120 and 120 give 440 besides column 0.
                        Table1.ColumnCount = 5
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 120
                        Table1.Columns(4).Width = 120
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"

                        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        ' Both sides name VN2000, and the heading forms differ: metres for the
                        ' source, degree-minute-second for the target.
                        Table1.Columns(4).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                    ' VN2000 XY to WGS84 XYH. Six columns at 100, with the target H at index 5.
                    Case "WGS84 (XYH)"
                        ' The target group is on for a grid target with height.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' From 5 columns this appends index 5. From 7 it drops index 6 with its
                        ' cells, and index 5 becomes the target H.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        ' Five data columns at 100 give 500 besides column 0.
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"

                        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "Y-WGS84 ( m )"
                        ' The target H is at index 5, as in every 2D-source layout with a 3D
                        ' target.
                        Table1.Columns(5).HeaderCell.Value = "H-WGS84 ( m )"
                    ' VN2000 XY to WGS84 BLH. Six columns: 100, 100, 120, 120, 100.
                    Case "WGS84 (BLH)"
                        ' The BLH target switches the target group off. The source group stays on
                        ' from above.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 100, 100, 120, 120 and 100 give 540 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 120
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 100
                        ' These two settings matter when column 5 has just been created. On a
                        ' surviving column 5 they repeat what it already has.
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"

                        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(4).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        ' The last target column keeps the metre unit even though the two before
                        ' it are angles.
                        Table1.Columns(5).HeaderCell.Value = "H-WGS84 ( m )"
                    ' VN2000 XY to VN2000 XYH. Six columns at 100, both groups on.
                    Case "VN2000 (XYH)"
                        ' Both sides are grid forms, so all sixteen controls are on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' Six columns at 100 give 500 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"

                        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "Y-VN2000 ( m )"
                        ' All three target headings repeat the source datum. Only the LightCyan
                        ' colour and the extra H separate the target columns from the source pair.
                        Table1.Columns(5).HeaderCell.Value = "H-VN2000 ( m )"
                    ' VN2000 XY to VN2000 BLH. Six columns, target group off.
                    Case "VN2000 (BLH)"
                        ' The target group goes off for the BLH target.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 100, 100, 120, 120 and 100 give 540 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 120
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"

                        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(4).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        ' This is the last target case under this source. An unmatched cboHemoi
                        ' text leaves the columns as they were, with the source group already on.
                        Table1.Columns(5).HeaderCell.Value = "H-VN2000 ( m )"
                End Select
            ' VN2000 geographic source. The source group is off, and columns 1 and 2 take VN2000 B
            ' and L at 120.
            Case "VN2000 (BL)"
                ' A VN2000 geographic source switches the eight source controls off, like a WGS84
                ' geographic source.
                lbKTcu.Enabled = False
                cboKTtruccu.Enabled = False
                txtDocu.Enabled = False
                txtPhutcu.Enabled = False
                lbDocu.Enabled = False
                lbPhutcu.Enabled = False
                lbMCcu.Enabled = False
                CboMuichieucu.Enabled = False
                ' The target cases below repeat the WGS84 BL source branches. The only difference
                ' is the VN2000 headings in columns 1 and 2.
                Select Case cboHemoi.Text
                    ' VN2000 BL to WGS84 XY. Five columns: 120, 120, 100, 100. Target group on.
                    Case "WGS84 (XY)"
                        ' The grid target turns the target group on while the source group stays
                        ' off.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The widths 120, 120, 100 and 100 give 440 besides column 0.
                        Table1.ColumnCount = 5
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        ' B-VN2000 and L-VN2000 head columns 1 and 2 in all eight branches under
                        ' this source.
                        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "Y-WGS84 ( m )"
                    ' VN2000 BL to WGS84 BL. Five columns all 120, both groups off.
                    Case "WGS84 (BL)"
                        ' Both sides are geographic, so all sixteen controls end up disabled.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' Four 120-wide angle columns give 480 besides column 0.
                        Table1.ColumnCount = 5
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 120
                        Table1.Columns(4).Width = 120
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        ' The headings differ only in the datum, so the pairing of VN2000 angles
                        ' with WGS84 angles shows only in the text.
                        Table1.Columns(4).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                    ' VN2000 BL to VN2000 XY. Five columns, target group on.
                    Case "VN2000 (XY)"
                        ' The target is a grid form, so the target group goes on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The widths 120, 120, 100 and 100 give 440 besides column 0.
                        Table1.ColumnCount = 5
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "X-VN2000 ( m )"
                        ' Both sides name VN2000. Column 3 starts the metre-valued target pair.
                        Table1.Columns(4).HeaderCell.Value = "Y-VN2000 ( m )"
                    ' VN2000 BL to VN2000 BL. Same system and form on both sides, both groups off,
                    ' headings repeat.
                    Case "VN2000 (BL)"
                        ' All sixteen controls end up disabled, since neither side is a grid form.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' Four angle columns at 120 give 480 besides column 0. Coming from any
                        ' other 5-column layout, no column is added or removed.
                        Table1.ColumnCount = 5
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 120
                        Table1.Columns(4).Width = 120
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        ' All four angle headings name VN2000, so only the LightCyan colour
                        ' separates input from output.
                        Table1.Columns(4).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                    ' VN2000 BL to WGS84 XYH. Six columns, with target X, Y, H at 100 in indexes 3
                    ' to 5.
                    Case "WGS84 (XYH)"
                        ' The grid target with height turns the target group on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The widths 120 + 120 + 100 + 100 + 100 give 540 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        ' Column 5 is the target H here. If the previous layout had five columns,
                        ' it has just been created with default settings.
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "Y-WGS84 ( m )"
                        ' The target X, Y and H all use metres and WGS84 headings, while the
                        ' source pair shows VN2000 angles.
                        Table1.Columns(5).HeaderCell.Value = "H-WGS84 ( m )"
                    ' VN2000 BL to WGS84 BLH. Six columns, both groups off.
                    Case "WGS84 (BLH)"
                        ' Both sides are geographic, so all sixteen controls end up disabled.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 120 × 4 + 100 give 580 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 120
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(4).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        ' H-WGS84 is the only metre column in this layout apart from none on the
                        ' source side, which has no height.
                        Table1.Columns(5).HeaderCell.Value = "H-WGS84 ( m )"
                    ' VN2000 BL to VN2000 XYH. Six columns, target group on.
                    Case "VN2000 (XYH)"
                        ' The target is a grid form with height, so its group goes on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The widths 120, 120, 100, 100 and 100 give 540 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "Y-VN2000 ( m )"
                        ' The target H-VN2000 sits at index 5, the same position as in the other
                        ' 2D-source layouts with a 3D target.
                        Table1.Columns(5).HeaderCell.Value = "H-VN2000 ( m )"
                    ' VN2000 BL to VN2000 BLH. Six columns, both groups off.
                    Case "VN2000 (BLH)"
                        ' Both sides are geographic, so all sixteen controls end up disabled.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 120 × 4 + 100 give 580 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 120
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(4).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        ' This is the last target case under this source. An unmatched cboHemoi
                        ' text leaves the columns unchanged, with the source group already off.
                        Table1.Columns(5).HeaderCell.Value = "H-VN2000 ( m )"
                End Select
            ' WGS84 grid source with height. Columns 1 to 3 take X, Y, H, so target columns start
            ' at index 4 instead of 3. The count is 6 for a 2D target and 7 for a 3D target.
            Case "WGS84 (XYH)"
                ' A 3D grid source turns the eight source controls on, just as a 2D grid source
                ' does. The height column adds no control.
                lbKTcu.Enabled = True
                cboKTtruccu.Enabled = True
                txtDocu.Enabled = True
                txtPhutcu.Enabled = True
                lbDocu.Enabled = True
                lbPhutcu.Enabled = True
                lbMCcu.Enabled = True
                CboMuichieucu.Enabled = True
                ' Every branch below sets column 3 White for the source H and starts the target at
                ' index 4. The count is one higher than for the matching 2D source.
                Select Case cboHemoi.Text
                    ' WGS84 XYH to WGS84 XY. Six columns: source X, Y, H in 1 to 3, target X, Y in
                    ' 4 and 5. Both groups on.
                    Case "WGS84 (XY)"
                        ' Both sides are grid forms, so all sixteen controls are on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' 6 = name + 3 source + 2 target. Index 5 here is the target Y, not a
                        ' height.
                        Table1.ColumnCount = 6
                        ' Five data columns at 100 give 500 besides column 0.
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        ' Column 5 gets these settings even though it holds Y in this layout,
                        ' because the assignment above may have just created it.
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' Column 3 holds the source height here, so it is set back to White. Each
                        ' 2D-source layout leaves column 3 LightCyan as a target column, and
                        ' without this reset the source H column would keep the output colour.
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        ' Only columns 4 and 5 are target columns in this layout.
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        ' Column 5 holds the target Y here, yet it carries the same colour, sort
                        ' mode and alignment it would have as a height.
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "H-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "X-WGS84 ( m )"
                        ' For example, a row that had its target Y in column 4 under a 2D source
                        ' now shows that value under the X-WGS84 target heading, since cells keep
                        ' their positions when the headings move.
                        Table1.Columns(5).HeaderCell.Value = "Y-WGS84 ( m )"
                    ' WGS84 XYH to WGS84 BL. Six columns: 100, 100, 100, 120, 120. Target group
                    ' off.
                    Case "WGS84 (BL)"
                        ' The BL target switches the target group off while the source group stays
                        ' on.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' 6 = name + 3 source + 2 target, so index 5 is the target L here.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        ' The widths 100 + 100 + 100 + 120 + 120 give 540 besides column 0.
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 120
                        ' Column 5 is a 120-wide L column in this layout, and it is still
                        ' right-aligned like the metre columns.
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' Same White reset of the source height column as in the other 3D-source
                        ' layouts.
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "H-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        ' The source headings X, Y and H-WGS84 stay fixed across all eight
                        ' branches under this source.
                        Table1.Columns(5).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                    ' WGS84 XYH to VN2000 XY. Six columns at 100, both groups on.
                    Case "VN2000 (XY)"
                        ' Both sides are grid forms, so all sixteen controls are on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' Six columns, so from a 7-column layout index 6 and its cells are
                        ' removed.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' Column 3 is the source H here, so it must be White. A 2D-source layout
                        ' before this one would have left it LightCyan.
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "H-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "X-VN2000 ( m )"
                        ' The WGS84 height in column 3 sits between the source pair and the VN2000
                        ' target pair.
                        Table1.Columns(5).HeaderCell.Value = "Y-VN2000 ( m )"
                    ' WGS84 XYH to VN2000 BL. Six columns, target B, L at 120 in 4 and 5, target
                    ' group off.
                    Case "VN2000 (BL)"
                        ' The target group goes off for the BL target.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' Six columns, with the target B and L at indexes 4 and 5.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 120
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' This is the same White reset as in every branch under the 3D sources.
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "H-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        ' The widths 100, 100, 100, 120 and 120 give 540 besides column 0, the
                        ' same as for the WGS84 BL target.
                        Table1.Columns(5).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                    ' WGS84 XYH to WGS84 XYH. Seven columns, all 100 wide, which is 600 besides
                    ' column 0. Both groups on and the headings repeat.
                    Case "WGS84 (XYH)"
                        ' Both sides are grid forms with height, so all sixteen controls are on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' 7 = name + 3 source + 3 target, so index 6 is the target height.
                        Table1.ColumnCount = 7
                        ' Index 6 can exist only after the count above reaches 7. Setting these
                        ' widths before the count would fail for index 6.
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(6).Width = 100
                        ' Both columns 5 and 6 can be new after ColumnCount grows from 5 or 6 to
                        ' 7, so each gets its sort mode and alignment.
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        ' Column 6 has no settings left from before, because every layout with
                        ' fewer than seven columns removes it together with its style.
                        Table1.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' Column 3 is White and columns 4 to 6 are LightCyan. That gives one
                        ' source H and three target columns.
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        ' Columns 4 to 6 are the target X, Y and H.
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(6).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "H-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(5).HeaderCell.Value = "Y-WGS84 ( m )"
                        ' Headings repeat across the two sides, so column 3 (White) and column 6
                        ' (LightCyan) both read H-WGS84.
                        Table1.Columns(6).HeaderCell.Value = "H-WGS84 ( m )"
                    ' WGS84 XYH to WGS84 BLH. Seven columns with widths 100, 100, 100, 120, 120,
                    ' 100, which is 640 besides column 0. Target group off.
                    Case "WGS84 (BLH)"
                        ' The BLH target switches the target group off while the source group
                        ' stays on.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' 7 = name + 3 source + 3 target. Index 6 is the target H, and indexes 4
                        ' and 5 hold B and L.
                        Table1.ColumnCount = 7
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 120
                        ' Column 6 is the target H at 100 beside the 120-wide B and L.
                        Table1.Columns(6).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        ' Only column 3 is White, so all three target columns, 4 to 6, are
                        ' LightCyan.
                        Table1.Columns(6).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "H-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(5).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        ' Both H columns read H-WGS84. Column 3 is the input height and column 6
                        ' the output height.
                        Table1.Columns(6).HeaderCell.Value = "H-WGS84 ( m )"
                    ' WGS84 XYH to VN2000 XYH. Seven columns at 100, both groups on.
                    Case "VN2000 (XYH)"
                        ' Both sides are grid forms with height, so all sixteen controls are on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' Seven columns at 100 give 600 besides column 0, the same as WGS84 XYH to
                        ' WGS84 XYH.
                        Table1.ColumnCount = 7
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(6).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' Column 3 keeps the source H in White. Its heading and colour would
                        ' otherwise follow the previous layout.
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(6).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "H-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(5).HeaderCell.Value = "Y-VN2000 ( m )"
                        ' The two heights differ only in the datum of their headings.
                        Table1.Columns(6).HeaderCell.Value = "H-VN2000 ( m )"
                    ' WGS84 XYH to VN2000 BLH. Seven columns, target group off.
                    Case "VN2000 (BLH)"
                        ' The target group goes off for the BLH target.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 100, 100, 100, 120, 120 and 100 give 640 besides column 0,
                        ' the same as for the WGS84 BLH target.
                        Table1.ColumnCount = 7
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 120
                        Table1.Columns(6).Width = 100
                        ' These two settings are needed when the count has just grown to 7 and
                        ' columns 5 and 6 are new.
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(6).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "H-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(5).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        ' This is the last target case under this source. An unmatched cboHemoi
                        ' text leaves the columns as they were, with the source group already on.
                        Table1.Columns(6).HeaderCell.Value = "H-VN2000 ( m )"
                End Select
            ' WGS84 geographic source with height. The source group is off. Columns 1 and 2 take B
            ' and L at 120, column 3 takes H at 100, and targets start at index 4.
            Case "WGS84 (BLH)"
                ' A 3D geographic source switches the eight source controls off, as the 2D
                ' geographic sources do.
                lbKTcu.Enabled = False
                cboKTtruccu.Enabled = False
                txtDocu.Enabled = False
                txtPhutcu.Enabled = False
                lbDocu.Enabled = False
                lbPhutcu.Enabled = False
                lbMCcu.Enabled = False
                CboMuichieucu.Enabled = False
                ' The branches below put B and L at 120 in columns 1 and 2 and H at 100 in column
                ' 3. The targets always start at index 4.
                Select Case cboHemoi.Text
                    ' WGS84 BLH to WGS84 XY. Six columns: 120, 120, 100, 100, 100. Target group
                    ' on.
                    Case "WGS84 (XY)"
                        ' The grid target turns the target group on while the source group stays
                        ' off.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The widths 120 + 120 + 100 + 100 + 100 give 540 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' Column 3 is the source H here, so it is reset from any earlier
                        ' LightCyan.
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "H-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "X-WGS84 ( m )"
                        ' The target Y is at index 5 in this layout, not a height.
                        Table1.Columns(5).HeaderCell.Value = "Y-WGS84 ( m )"
                    ' WGS84 BLH to WGS84 BL. Six columns, and the target drops the height. Both
                    ' groups off.
                    Case "WGS84 (BL)"
                        ' Both sides are geographic, so all sixteen controls end up disabled.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 120 + 120 + 100 + 120 + 120 give 580 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 120
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' The source H stays White even though both its neighbours on the target
                        ' side are LightCyan angle columns.
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "H-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        ' The target omits H, so the source height in column 3 has no matching
                        ' target column.
                        Table1.Columns(5).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                    ' WGS84 BLH to VN2000 XY. Six columns, target group on.
                    Case "VN2000 (XY)"
                        ' The target is a grid form, so the target group goes on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The widths 120, 120, 100, 100 and 100 give 540 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "H-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "X-VN2000 ( m )"
                        ' The source has WGS84 angles and height, and the target has VN2000 X and
                        ' Y in metres.
                        Table1.Columns(5).HeaderCell.Value = "Y-VN2000 ( m )"
                    ' WGS84 BLH to VN2000 BL. Six columns, both groups off.
                    Case "VN2000 (BL)"
                        ' Both sides are geographic, so all sixteen controls end up disabled.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 120, 120, 100, 120 and 120 give 580 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 120
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "H-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        ' Columns 4 and 5 hold VN2000 angles, and column 5 is the last column in
                        ' this layout.
                        Table1.Columns(5).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                    ' WGS84 BLH to WGS84 XYH. Seven columns, target group on.
                    Case "WGS84 (XYH)"
                        ' The grid target with height turns the target group on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The widths 120 + 120 + 100 + 100 + 100 + 100 give 640 besides column 0.
                        Table1.ColumnCount = 7
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(6).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' Column 3 is the source H (White), and column 6 is the target H
                        ' (LightCyan).
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(6).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "H-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(5).HeaderCell.Value = "Y-WGS84 ( m )"
                        ' The source has B, L and H, and the target has X, Y and H, all on the
                        ' WGS84 datum.
                        Table1.Columns(6).HeaderCell.Value = "H-WGS84 ( m )"
                    ' WGS84 BLH to WGS84 BLH. Seven columns: 120, 120, 100, 120, 120, 100. Both
                    ' groups off and the headings repeat.
                    Case "WGS84 (BLH)"
                        ' Both sides are geographic, so all sixteen controls end up disabled.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 120 + 120 + 100 + 120 + 120 + 100 give 680 besides column 0,
                        ' the widest of the 64 layouts.
                        Table1.ColumnCount = 7
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 120
                        Table1.Columns(6).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' This is the same White reset of the source H as in the other 3D-source
                        ' branches.
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(6).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "H-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(5).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        ' Source and target headings repeat, so only colour separates columns 1 to
                        ' 3 from columns 4 to 6.
                        Table1.Columns(6).HeaderCell.Value = "H-WGS84 ( m )"
                    ' WGS84 BLH to VN2000 XYH. Seven columns, target group on.
                    Case "VN2000 (XYH)"
                        ' The target is a grid form with height, so the target group goes on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The widths 120, 120, 100, 100, 100 and 100 give 640 besides column 0.
                        Table1.ColumnCount = 7
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(6).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(6).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "H-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(5).HeaderCell.Value = "Y-VN2000 ( m )"
                        ' The VN2000 target X, Y and H occupy indexes 4 to 6.
                        Table1.Columns(6).HeaderCell.Value = "H-VN2000 ( m )"
                    ' WGS84 BLH to VN2000 BLH. Seven columns, both groups off.
                    Case "VN2000 (BLH)"
                        ' Both sides are geographic, so all sixteen controls end up disabled.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 120, 120, 100, 120, 120 and 100 give 680 besides column 0,
                        ' tied with WGS84 BLH to WGS84 BLH as the widest.
                        Table1.ColumnCount = 7
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 120
                        Table1.Columns(6).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(6).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "H-WGS84 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(5).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        ' This is the last target case under this source. An unmatched cboHemoi
                        ' text leaves the columns untouched, with the source group already off.
                        Table1.Columns(6).HeaderCell.Value = "H-VN2000 ( m )"
                End Select
            ' VN2000 grid source with height. It is handled like the WGS84 XYH source, with X, Y,
            ' H in columns 1 to 3 at 100.
            Case "VN2000 (XYH)"
                ' A VN2000 grid source with height turns the eight source controls on, like every
                ' grid source.
                lbKTcu.Enabled = True
                cboKTtruccu.Enabled = True
                txtDocu.Enabled = True
                txtPhutcu.Enabled = True
                lbDocu.Enabled = True
                lbPhutcu.Enabled = True
                lbMCcu.Enabled = True
                CboMuichieucu.Enabled = True
                ' The branches below repeat the WGS84 XYH source branches with VN2000 source
                ' headings. The counts, widths and colours are identical.
                Select Case cboHemoi.Text
                    ' VN2000 XYH to WGS84 XY. Six columns at 100, both groups on.
                    Case "WGS84 (XY)"
                        ' Both sides are grid forms, so all sixteen controls are on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' Six columns at 100 give 500 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' Column 3 is the source height, so it is reset to White from any earlier
                        ' target colour.
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "H-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "X-WGS84 ( m )"
                        ' The target X and Y take indexes 4 and 5, one place later than under a 2D
                        ' source.
                        Table1.Columns(5).HeaderCell.Value = "Y-WGS84 ( m )"
                    ' VN2000 XYH to WGS84 BL. Six columns, target B, L at 120, target group off.
                    Case "WGS84 (BL)"
                        ' The BL target switches the target group off while the source group stays
                        ' on.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 100, 100, 100, 120 and 120 give 540 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 120
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "H-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        ' Column 5 is the target L here, 120 wide, with the right alignment set
                        ' above.
                        Table1.Columns(5).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                    ' VN2000 XYH to VN2000 XY. Six columns at 100, both groups on.
                    Case "VN2000 (XY)"
                        ' Both sides are grid forms, so all sixteen controls are on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' Six columns at 100 give 500 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "H-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "X-VN2000 ( m )"
                        ' Both pairs read VN2000 X and Y, so column 3's White H and the LightCyan
                        ' colour of columns 4 and 5 show which side is which.
                        Table1.Columns(5).HeaderCell.Value = "Y-VN2000 ( m )"
                    ' VN2000 XYH to VN2000 BL. Six columns, target group off.
                    Case "VN2000 (BL)"
                        ' The target group goes off for the BL target.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 100, 100, 100, 120 and 120 give 540 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 120
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "H-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        ' The source stays in metres, while the target columns switch to the
                        ' degree-minute-second form.
                        Table1.Columns(5).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                    ' VN2000 XYH to WGS84 XYH. Seven columns at 100, both groups on.
                    Case "WGS84 (XYH)"
                        ' Both sides are grid forms with height, so all sixteen controls are on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' Seven columns at 100 give 600 besides column 0. From a 5-column layout,
                        ' both index 5 and index 6 are created here.
                        Table1.ColumnCount = 7
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(6).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' Column 3 is the source H, reset to White.
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(6).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "H-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(5).HeaderCell.Value = "Y-WGS84 ( m )"
                        ' The two heights are on different datums, VN2000 in column 3 and WGS84 in
                        ' column 6.
                        Table1.Columns(6).HeaderCell.Value = "H-WGS84 ( m )"
                    ' VN2000 XYH to WGS84 BLH. Seven columns, target group off.
                    Case "WGS84 (BLH)"
                        ' The BLH target switches the target group off.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 100, 100, 100, 120, 120 and 100 give 640 besides column 0.
                        Table1.ColumnCount = 7
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 120
                        Table1.Columns(6).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(6).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "H-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(5).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        ' The target B, L and H are WGS84, while the source X, Y and H are VN2000.
                        Table1.Columns(6).HeaderCell.Value = "H-WGS84 ( m )"
                    ' VN2000 XYH to VN2000 XYH. Seven columns at 100, both groups on, headings
                    ' repeat.
                    Case "VN2000 (XYH)"
                        ' Both sides are grid forms with height, so all sixteen controls stay on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' Seven columns at 100 give 600 besides column 0.
                        Table1.ColumnCount = 7
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(6).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(6).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "H-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(5).HeaderCell.Value = "Y-VN2000 ( m )"
                        ' All six data headings repeat in pairs, so only colour separates the
                        ' input columns 1 to 3 from the output columns 4 to 6.
                        Table1.Columns(6).HeaderCell.Value = "H-VN2000 ( m )"
                    ' VN2000 XYH to VN2000 BLH. Seven columns, target group off.
                    Case "VN2000 (BLH)"
                        ' The target group goes off for the BLH target.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 100, 100, 100, 120, 120 and 100 give 640 besides column 0.
                        Table1.ColumnCount = 7
                        Table1.Columns(1).Width = 100
                        Table1.Columns(2).Width = 100
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 120
                        Table1.Columns(6).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(6).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
                        Table1.Columns(3).HeaderCell.Value = "H-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(5).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        ' This is the last target case under this source. An unmatched cboHemoi
                        ' text leaves the columns as they were, with the source group already on.
                        Table1.Columns(6).HeaderCell.Value = "H-VN2000 ( m )"
                End Select
            ' VN2000 geographic source with height. The source group is off, with B and L at 120
            ' and H at 100 in columns 1 to 3.
            Case "VN2000 (BLH)"
                ' A VN2000 geographic source with height switches the eight source controls off,
                ' like the other geographic sources.
                lbKTcu.Enabled = False
                cboKTtruccu.Enabled = False
                txtDocu.Enabled = False
                txtPhutcu.Enabled = False
                lbDocu.Enabled = False
                lbPhutcu.Enabled = False
                lbMCcu.Enabled = False
                CboMuichieucu.Enabled = False
                ' The branches below repeat the WGS84 BLH source branches with VN2000 source
                ' headings. The counts, widths and colours are identical.
                Select Case cboHemoi.Text
                    ' VN2000 BLH to WGS84 XY. Six columns: 120, 120, 100, 100, 100. Target group
                    ' on.
                    Case "WGS84 (XY)"
                        ' The grid target turns the target group on while the source group stays
                        ' off.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The widths 120 + 120 + 100 + 100 + 100 give 540 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' The source H column is reset to White, since 2D-source layouts leave it
                        ' LightCyan.
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "H-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "X-WGS84 ( m )"
                        ' The target Y sits at index 5, which carries the same sort and alignment
                        ' settings as a height column.
                        Table1.Columns(5).HeaderCell.Value = "Y-WGS84 ( m )"
                    ' VN2000 BLH to WGS84 BL. Six columns, both groups off.
                    Case "WGS84 (BL)"
                        ' Both sides are geographic, so all sixteen controls end up disabled.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 120, 120, 100, 120 and 120 give 580 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 120
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "H-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        ' The target has no height column, so the VN2000 height in column 3 has no
                        ' counterpart on the output side.
                        Table1.Columns(5).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                    ' VN2000 BLH to VN2000 XY. Six columns, target group on.
                    Case "VN2000 (XY)"
                        ' The target is a grid form, so the target group goes on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The widths 120, 120, 100, 100 and 100 give 540 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "H-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "X-VN2000 ( m )"
                        ' Both sides name VN2000. The source is in angles plus height, and the
                        ' target is in metres.
                        Table1.Columns(5).HeaderCell.Value = "Y-VN2000 ( m )"
                    ' VN2000 BLH to VN2000 BL. Six columns, both groups off.
                    Case "VN2000 (BL)"
                        ' Both sides are geographic, so all sixteen controls end up disabled.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 120, 120, 100, 120 and 120 give 580 besides column 0.
                        Table1.ColumnCount = 6
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 120
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "H-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        ' The source and target B and L headings repeat, so colour marks columns 4
                        ' and 5 as output.
                        Table1.Columns(5).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                    ' VN2000 BLH to WGS84 XYH. Seven columns, target group on.
                    Case "WGS84 (XYH)"
                        ' The grid target with height turns the target group on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The widths 120 + 120 + 100 + 100 + 100 + 100 give 640 besides column 0.
                        Table1.ColumnCount = 7
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(6).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' Column 3 keeps the source H in White, and columns 4 to 6 are the WGS84
                        ' target.
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(6).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "H-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "X-WGS84 ( m )"
                        Table1.Columns(5).HeaderCell.Value = "Y-WGS84 ( m )"
                        ' The two heights differ in datum: VN2000 in column 3 and WGS84 in column
                        ' 6.
                        Table1.Columns(6).HeaderCell.Value = "H-WGS84 ( m )"
                    ' VN2000 BLH to WGS84 BLH. Seven columns: 120, 120, 100, 120, 120, 100. Both
                    ' groups off.
                    Case "WGS84 (BLH)"
                        ' Both sides are geographic, so all sixteen controls end up disabled.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 120 + 120 + 100 + 120 + 120 + 100 give 680 besides column 0.
                        Table1.ColumnCount = 7
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 120
                        Table1.Columns(6).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(6).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "H-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "B-WGS84 ( o ' "" )"
                        Table1.Columns(5).HeaderCell.Value = "L-WGS84 ( o ' "" )"
                        ' The source and target have the same form, so only the datum in the
                        ' headings and the colours differ.
                        Table1.Columns(6).HeaderCell.Value = "H-WGS84 ( m )"
                    ' VN2000 BLH to VN2000 XYH. Seven columns, target group on.
                    Case "VN2000 (XYH)"
                        ' The target is a grid form with height, so the target group goes on.
                        lbKTmoi.Enabled = True
                        cboKTtrucmoi.Enabled = True
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                        ' The widths 120, 120, 100, 100, 100 and 100 give 640 besides column 0.
                        Table1.ColumnCount = 7
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 100
                        Table1.Columns(5).Width = 100
                        Table1.Columns(6).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(6).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "H-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "X-VN2000 ( m )"
                        Table1.Columns(5).HeaderCell.Value = "Y-VN2000 ( m )"
                        ' The VN2000 target X, Y and H fill indexes 4 to 6.
                        Table1.Columns(6).HeaderCell.Value = "H-VN2000 ( m )"
                    ' VN2000 BLH to VN2000 BLH. Seven columns, both groups off, and the headings
                    ' repeat because both sides are the same system and form.
                    Case "VN2000 (BLH)"
                        ' Both sides are geographic, so all sixteen controls end up disabled.
                        lbKTmoi.Enabled = False
                        cboKTtrucmoi.Enabled = False
                        txtDomoi.Enabled = False
                        txtPhutmoi.Enabled = False
                        lbDomoi.Enabled = False
                        lbPhutmoi.Enabled = False
                        lbMCmoi.Enabled = False
                        CboMuichieumoi.Enabled = False
                        ' The widths 120, 120, 100, 120, 120 and 100 give 680 besides column 0.
                        Table1.ColumnCount = 7
                        Table1.Columns(1).Width = 120
                        Table1.Columns(2).Width = 120
                        Table1.Columns(3).Width = 100
                        Table1.Columns(4).Width = 120
                        Table1.Columns(5).Width = 120
                        Table1.Columns(6).Width = 100
                        Table1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                        Table1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Table1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' This is the same White reset for the source H as in every 3D-source
                        ' branch.
                        Table1.Columns(3).DefaultCellStyle.BackColor = Color.White
                        Table1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(5).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(6).DefaultCellStyle.BackColor = Color.LightCyan
                        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
                        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        Table1.Columns(3).HeaderCell.Value = "H-VN2000 ( m )"
                        Table1.Columns(4).HeaderCell.Value = "B-VN2000 ( o ' "" )"
                        Table1.Columns(5).HeaderCell.Value = "L-VN2000 ( o ' "" )"
                        ' This is the last of the 64 cases. An unmatched cboHemoi text leaves the
                        ' columns untouched, with the source group already off.
                        Table1.Columns(6).HeaderCell.Value = "H-VN2000 ( m )"
                End Select
        End Select
    End Sub
End Class
