' Handles the drawing control's entity-selection event and runs one edit action chosen by the
' shared command code LENH. Some codes read a picked polyline: they measure it into offset grids
' on frmMatcat, copy it onto a named layer, or keep its handle on frmKhoiluong. Other codes put
' the picked entity's layer name into a combo box on another form. The rest edit the triangulation
' held in the shared arrays dinh (vertices) and Tgiac (triangles 1 to ntri), which store drawing Y
' in X and drawing X in Y: they delete an edge or a point, flip an edge, or change a point's
' height. After such an edit, the affected height range is snapped to the step in frmVeDmuc.txtHz
' and passed, lower bound first, to frmVeDmuc.VeBD when VELAI (or DAVEDM for height edits) is set.
Partial Friend Class frmDrawing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The LENH checks are separate If blocks, not ElseIf, so only the block matching the current
    ''' code does work. Codes 44, 45, 47, 48, 52, 11, 2, 6 and 12 act on any selection event, while
    ''' the others also require e.bSelect = 1. The locals are shared by several blocks, and some of
    ''' them, such as k and Lop, are reused for unrelated purposes.
    ''' </summary>
    Private Sub Draw_EntSelect(ByVal Sender As System.Object, ByVal e As AxVECAD_OCXLib._DVecadEvents_EntSelectEvent) Handles Draw.EntSelect
        Dim kd As Double, Xp, Yp, Dd As Double, k As Integer
        Dim Xd(), Yd(), XS(), YS() As Double
        ' Triangle indices start at 1, so a value of 0 in these means no triangle has been found
        ' yet.
        Dim FirstTgiac, SecTgiac As Integer
        Dim SFirstTgiac, SSecTgiac, ndinh1, ndinh2, ndinh3, ndinhFirst As Integer
        Dim Xdau, Ydau, Zdau, Xcuoi, Ycuoi, Zcuoi As Double
        Dim Xdau1, Ydau1, Zdau1, Xcuoi1, Ycuoi1, Zcuoi1 As Double
        Dim Xpdd, Ypdd As Double
        Dim zmax, zmin, zc As Double
        Dim dClayer As Integer
        Dim dEnt As Integer
        Dim Lop As Integer
        ' Finds the polyline vertex nearest to the point (xx, yy). That vertex splits the line
        ' into a left part and a right part. The offsets of each part from the split vertex are
        ' written into one row of the frmMatcat grids, and that row is chosen by the selected item
        ' of ListBoxTD.
        If LENH = 53 And e.bSelect = 1 Then
            ' The nearest-vertex search starts from a distance of 10000. A vertex replaces the
            ' current best only if it is strictly closer, so on a tie the earlier vertex wins.
            Dd = 10000
            k = -1
            If (Draw.EntityGetType(e.hEnt) = dpType.plPolyLine) Then
                Draw.ClearVertices()
                For i = 0 To Draw.PlineGetNumVers(e.hEnt) - 1 Step 1
                    Xp = Draw.PlineGetX(e.hEnt, i) - xx
                    Yp = Draw.PlineGetY(e.hEnt, i) - yy
                    kd = Xp * Xp + Yp * Yp
                    kd = Math.Sqrt(kd)
                    If kd < Dd Then
                        k = i
                        Dd = kd
                    End If
                Next i
                ' Xp and Yp are reused here as counts. Xp is the number of vertices before k, and
                ' Yp is the number after it. For example, with 7 vertices and k = 2, the left side
                ' holds 2 vertices and the right side holds 4.
                Xp = k
                Yp = Draw.PlineGetNumVers(e.hEnt) - 1 - k
                ' Index 0 of each array stays unused. Entries 1 to the count hold the offsets,
                ' with entry 1 being the vertex next to k.
                ReDim Xd(Xp)
                ReDim Yd(Xp)
                ReDim XS(Yp)
                ReDim YS(Yp)
                For ii = 1 To k Step 1
                    ' On the left side, distance is X at k minus X at the earlier vertex, so it
                    ' grows outward. Height is the earlier vertex's Y minus Y at k. For example, k
                    ' at (100, 50) and vertex k-1 at (95, 52) give Xd(1) = 5 and Yd(1) = 2.
                    Xd(ii) = Draw.PlineGetX(e.hEnt, k) - Draw.PlineGetX(e.hEnt, k - ii)
                    Yd(ii) = Draw.PlineGetY(e.hEnt, k - ii) - Draw.PlineGetY(e.hEnt, k)
                Next ii
                For ii = 1 To Yp Step 1
                    ' On the right side, both differences are taken as the vertex minus vertex k.
                    ' For example, k at (100, 50) and k+1 at (104, 49) give XS(1) = 4 and YS(1) =
                    ' -1.
                    XS(ii) = Draw.PlineGetX(e.hEnt, k + ii) - Draw.PlineGetX(e.hEnt, k)
                    YS(ii) = Draw.PlineGetY(e.hEnt, k + ii) - Draw.PlineGetY(e.hEnt, k)
                Next ii
                ' i is the 1-based number of the selected list item, and its grid row is i - 1.
                ' Offset ii goes into column ii - 1.
                i = frmMatcat.ListBoxTD.SelectedIndex + 1
                For ii = 1 To Xp Step 1
                    ' The four left-side grids are widened together to Xp + 1 columns, so their
                    ' columns stay aligned. Columns are only ever added here, never removed, so a
                    ' shorter pick leaves the wider column count in place.
                    If frmMatcat.DataSTrai.ColumnCount - 1 < Xp Then
                        frmMatcat.DataSTrai.ColumnCount = Xp + 1
                        frmMatcat.DataHTrai.ColumnCount = Xp + 1
                        frmMatcat.DataMaTrai.ColumnCount = Xp + 1
                        frmMatcat.DataMTTrai.ColumnCount = Xp + 1
                    End If
                    ' Distances and heights are both formatted with the pattern typed in
                    ' txtDCX_TN.
                    frmMatcat.DataSTrai.Rows(i - 1).Cells(ii - 1).Value = Format(Xd(ii), frmMatcat.txtDCX_TN.Text)
                    frmMatcat.DataHTrai.Rows(i - 1).Cells(ii - 1).Value = Format(Yd(ii), frmMatcat.txtDCX_TN.Text)
                Next ii
                For ii = 1 To Yp Step 1
                    ' The four right-side grids are widened together to Yp + 1 columns, in the
                    ' same way as the left side.
                    If frmMatcat.DataSPhai.ColumnCount - 1 < Yp Then
                        frmMatcat.DataSPhai.ColumnCount = Yp + 1
                        frmMatcat.DataHPhai.ColumnCount = Yp + 1
                        frmMatcat.DataMaPhai.ColumnCount = Yp + 1
                        frmMatcat.DataMTPhai.ColumnCount = Yp + 1
                    End If
                    frmMatcat.DataSPhai.Rows(i - 1).Cells(ii - 1).Value = Format(XS(ii), frmMatcat.txtDCX_TN.Text)
                    frmMatcat.DataHPhai.Rows(i - 1).Cells(ii - 1).Value = Format(YS(ii), frmMatcat.txtDCX_TN.Text)
                Next ii
                ' Moves to the next list item so that the next pick fills the next row. The
                ' selection stays put once the last item is reached.
                If frmMatcat.ListBoxTD.SelectedIndex < frmMatcat.ListBoxTD.Items.Count - 1 Then frmMatcat.ListBoxTD.SelectedIndex = frmMatcat.ListBoxTD.SelectedIndex + 1
            End If
        End If
        ' Copies the picked polyline vertex by vertex into a new polyline on the layer named in
        ' cboPlineName. The copy's length is shown in txtSmax, formatted with txtDCX_TD.
        If LENH = 40 And e.bSelect = 1 Then
            If (Draw.EntityGetType(e.hEnt) = dpType.plPolyLine) Then
                ' AddVertex2 adds to the control's vertex buffer, which AddPolyline then uses. The
                ' buffer is cleared first so that vertices left from an earlier command are not
                ' built into the copy.
                Draw.ClearVertices()
                For i = 0 To Draw.PlineGetNumVers(e.hEnt) - 1 Step 1
                    Draw.AddVertex2(Draw.PlineGetX(e.hEnt, i), Draw.PlineGetY(e.hEnt, i), Draw.PlineGetZ(e.hEnt, i), 0, 1, 1)
                Next i
                ' The new handle replaces EntPolyline. The layer is added before its id is looked
                ' up and assigned to the copy.
                EntPolyline = Draw.AddPolyline(0, 0)
                Draw.AddLayer(frmMatcat.cboPlineName.Text, 1, 1, 1)
                Draw.EntityPutLayerID(EntPolyline, GetIdLayer(frmMatcat.cboPlineName.Text))
                frmMatcat.txtSmax.Text = Format(Draw.PlineGetLength(EntPolyline), frmMatcat.txtDCX_TD.Text)
            End If
        End If
        If LENH = 44 Then
            ' The picked entity's layer name becomes the text of cboLayerBlockTD. Only the current
            ' text is compared, not the item list, so a name can be added to the items again after
            ' another name has been picked.
            Lop = Draw.GetLayerByID(Draw.EntityGetLayerID(e.hEnt))
            If frmMatcat.cboLayerBlockTD.Text <> Draw.LayerGetName(Lop) Then
                frmMatcat.cboLayerBlockTD.Items.Add(Draw.LayerGetName(Lop))
                frmMatcat.cboLayerBlockTD.Text = Draw.LayerGetName(Lop)
            End If
        End If

        If LENH = 45 Then
            ' Works the same way as code 44, but fills cboLayerBlockTN.
            Lop = Draw.GetLayerByID(Draw.EntityGetLayerID(e.hEnt))
            If frmMatcat.cboLayerBlockTN.Text <> Draw.LayerGetName(Lop) Then
                frmMatcat.cboLayerBlockTN.Items.Add(Draw.LayerGetName(Lop))
                frmMatcat.cboLayerBlockTN.Text = Draw.LayerGetName(Lop)
            End If
        End If

        If LENH = 46 Then

        End If

        If LENH = 47 Then
            ' Works the same way as code 44, but fills cboLopTuong.
            Lop = Draw.GetLayerByID(Draw.EntityGetLayerID(e.hEnt))
            If frmMatcat.cboLopTuong.Text <> Draw.LayerGetName(Lop) Then
                frmMatcat.cboLopTuong.Items.Add(Draw.LayerGetName(Lop))
                frmMatcat.cboLopTuong.Text = Draw.LayerGetName(Lop)
            End If
        End If

        If LENH = 48 Then
            ' Works the same way as code 44, but fills cboLopNha.
            Lop = Draw.GetLayerByID(Draw.EntityGetLayerID(e.hEnt))
            If frmMatcat.cboLopNha.Text <> Draw.LayerGetName(Lop) Then
                frmMatcat.cboLopNha.Items.Add(Draw.LayerGetName(Lop))
                frmMatcat.cboLopNha.Text = Draw.LayerGetName(Lop)
            End If
        End If

        If LENH = 52 Then
            ' Works the same way as code 44, but fills the layer combo on frmTapdiem.
            Lop = Draw.GetLayerByID(Draw.EntityGetLayerID(e.hEnt))
            If frmTapdiem.cboLop.Text <> Draw.LayerGetName(Lop) Then
                frmTapdiem.cboLop.Items.Add(Draw.LayerGetName(Lop))
                frmTapdiem.cboLop.Text = Draw.LayerGetName(Lop)
            End If
        End If

        If LENH = 11 Then
            ' Works the same way as code 44, but fills the layer combo on frmTIN.
            Lop = Draw.GetLayerByID(Draw.EntityGetLayerID(e.hEnt))
            If frmTIN.cboLop.Text <> Draw.LayerGetName(Lop) Then
                frmTIN.cboLop.Items.Add(Draw.LayerGetName(Lop))
                frmTIN.cboLop.Text = Draw.LayerGetName(Lop)
            End If
        End If

        If LENH = 10 And e.bSelect = 1 Then
            ' Picking anything other than a polyline leaves the stored EntPolyline handle
            ' unchanged.
            If (Draw.EntityGetType(e.hEnt) = dpType.plPolyLine) Then EntPolyline = e.hEnt
        End If

        If LENH = 31 And e.bSelect = 1 Then
            If Draw.EntityGetType(e.hEnt) = dpType.plPolyLine Then
                ' Stores the picked polyline for frmKhoiluong and enables its cmdXoaDB button.
                frmKhoiluong.hEntDB = e.hEnt
                frmKhoiluong.cmdXoaDB.Enabled = True
            End If
        End If

        If LENH = 32 And e.bSelect = 1 Then
            If (Draw.EntityGetType(e.hEnt) = dpType.plPolyLine) Then
                Dim check As Boolean
                check = False
                If (check = False) Then
                    ' hEntLT is used from index 1. A one-slot array whose slot 1 holds 0 is the
                    ' empty state, so that slot is filled in place instead of growing the array.
                    ' Every later pick grows the array by one. The same handle picked twice is
                    ' stored twice.
                    If UBound(frmKhoiluong.hEntLT) = 1 AndAlso frmKhoiluong.hEntLT(1) = 0 Then
                        frmKhoiluong.hEntLT(UBound(frmKhoiluong.hEntLT)) = e.hEnt
                    Else
                        ReDim Preserve frmKhoiluong.hEntLT(UBound(frmKhoiluong.hEntLT) + 1)
                        frmKhoiluong.hEntLT(UBound(frmKhoiluong.hEntLT)) = e.hEnt
                    End If
                End If
            End If
        End If

        If LENH = 33 And e.bSelect = 1 Then
            If (Draw.EntityGetType(e.hEnt) = dpType.plPolyLine) Then
                Dim dem As Integer
                ' The search covers indices 1 to the current upper bound. When the handle is
                ' found, the last entry is moved into its slot and the array shrinks by one, so
                ' order is not kept. For example, removing a from {_, a, b, c} leaves {_, c, b}.
                ' If the handle is not found, nothing changes.
                dem = UBound(frmKhoiluong.hEntLT)
                i = 0
                Do
                    i = i + 1
                    If frmKhoiluong.hEntLT(i) = e.hEnt Then
                        frmKhoiluong.hEntLT(i) = frmKhoiluong.hEntLT(UBound(frmKhoiluong.hEntLT))
                        dem = dem - 1
                        ReDim Preserve frmKhoiluong.hEntLT(UBound(frmKhoiluong.hEntLT) - 1)
                        Exit Do
                    End If
                Loop While i < dem
            End If
        End If
        ' Deletes a triangulation edge. The line's endpoints are read with X and Y swapped so they
        ' can be compared with dinh. The match must be exact, with no tolerance.
        If LENH = 2 Then
            If Draw.EntityGetType(e.hEnt) = dpType.plLine Then
                Ydau = Draw.LineGetX1(e.hEnt)
                Xdau = Draw.LineGetY1(e.hEnt)
                Zdau = Draw.LineGetZ1(e.hEnt)
                Ycuoi = Draw.LineGetX2(e.hEnt)
                Xcuoi = Draw.LineGetY2(e.hEnt)
                Zcuoi = Draw.LineGetZ2(e.hEnt)
                ' All six ordered corner pairs of each triangle are tested, so the edge matches in
                ' either direction. The scan stops once a second, different triangle is found,
                ' because an edge borders at most two triangles.
                For i = 1 To ntri
                    If dinh(Tgiac(i).d1).X = Xdau And dinh(Tgiac(i).d1).Y = Ydau Then
                        If dinh(Tgiac(i).d2).X = Xcuoi And dinh(Tgiac(i).d2).Y = Ycuoi Then
                            If FirstTgiac = 0 Then
                                FirstTgiac = i
                            Else
                                If (FirstTgiac <> i) Then SecTgiac = i
                            End If
                            If SecTgiac <> 0 Then Exit For
                        End If
                        If dinh(Tgiac(i).d3).X = Xcuoi And dinh(Tgiac(i).d3).Y = Ycuoi Then
                            If FirstTgiac = 0 Then
                                FirstTgiac = i
                            Else
                                If (FirstTgiac <> i) Then SecTgiac = i
                            End If
                            If SecTgiac <> 0 Then Exit For
                        End If
                    End If

                    If dinh(Tgiac(i).d2).X = Xdau And dinh(Tgiac(i).d2).Y = Ydau Then
                        If dinh(Tgiac(i).d3).X = Xcuoi And dinh(Tgiac(i).d3).Y = Ycuoi Then
                            If FirstTgiac = 0 Then
                                FirstTgiac = i
                            Else
                                If (FirstTgiac <> i) Then SecTgiac = i
                            End If
                            If SecTgiac <> 0 Then Exit For
                        End If
                        If dinh(Tgiac(i).d1).X = Xcuoi And dinh(Tgiac(i).d1).Y = Ycuoi Then
                            If FirstTgiac = 0 Then
                                FirstTgiac = i
                            Else
                                If (FirstTgiac <> i) Then SecTgiac = i
                            End If
                            If SecTgiac <> 0 Then Exit For
                        End If
                    End If

                    If dinh(Tgiac(i).d3).X = Xdau And dinh(Tgiac(i).d3).Y = Ydau Then
                        If dinh(Tgiac(i).d1).X = Xcuoi And dinh(Tgiac(i).d1).Y = Ycuoi Then
                            If FirstTgiac = 0 Then
                                FirstTgiac = i
                            Else
                                If (FirstTgiac <> i) Then SecTgiac = i
                            End If
                            If SecTgiac <> 0 Then Exit For
                        End If
                        If dinh(Tgiac(i).d2).X = Xcuoi And dinh(Tgiac(i).d2).Y = Ycuoi Then
                            If FirstTgiac = 0 Then
                                FirstTgiac = i
                            Else
                                If (FirstTgiac <> i) Then SecTgiac = i
                            End If
                            If SecTgiac <> 0 Then Exit For
                        End If
                    End If
                Next
                ' This case handles an edge that borders only one triangle. Here the names are
                ' reversed: zmax ends as the lowest corner height and zmin as the highest. For
                ' example, heights 12.3, 15.7 and 14.1 with Hz = 2 give zmax = Int(6.15) * 2 = 12
                ' and zmin = 16, so VeBD(12, 16) is called.
                If FirstTgiac <> 0 And SecTgiac = 0 Then
                    zmax = dinh(Tgiac(FirstTgiac).d1).Z
                    zmin = dinh(Tgiac(FirstTgiac).d1).Z
                    If zmax > dinh(Tgiac(FirstTgiac).d2).Z Then zmax = dinh(Tgiac(FirstTgiac).d2).Z
                    If zmax > dinh(Tgiac(FirstTgiac).d3).Z Then zmax = dinh(Tgiac(FirstTgiac).d3).Z
                    If zmin < dinh(Tgiac(FirstTgiac).d2).Z Then zmin = dinh(Tgiac(FirstTgiac).d2).Z
                    If zmin < dinh(Tgiac(FirstTgiac).d3).Z Then zmin = dinh(Tgiac(FirstTgiac).d3).Z
                    ' Xoa_Tgiac returns the new triangle count, which becomes ntri.
                    If FirstTgiac <> 0 Then ntri = Xoa_Tgiac(FirstTgiac)
                    zmin = Math.Round(zmin)
                    zmax = Int(zmax / Val(frmVeDmuc.txtHz.Text)) * Val(frmVeDmuc.txtHz.Text)
                    If VELAI = True Then frmVeDmuc.VeBD(zmax, zmin)
                End If
                ' This case handles an edge shared by two triangles. The lowest and highest
                ' heights are taken over all six corners, again with the names reversed.
                If SecTgiac <> 0 Then
                    zmax = dinh(Tgiac(FirstTgiac).d1).Z
                    zmin = dinh(Tgiac(FirstTgiac).d1).Z
                    If zmax > dinh(Tgiac(FirstTgiac).d2).Z Then zmax = dinh(Tgiac(FirstTgiac).d2).Z
                    If zmax > dinh(Tgiac(FirstTgiac).d3).Z Then zmax = dinh(Tgiac(FirstTgiac).d3).Z
                    If zmax > dinh(Tgiac(SecTgiac).d1).Z Then zmax = dinh(Tgiac(SecTgiac).d1).Z
                    If zmax > dinh(Tgiac(SecTgiac).d2).Z Then zmax = dinh(Tgiac(SecTgiac).d2).Z
                    If zmax > dinh(Tgiac(SecTgiac).d3).Z Then zmax = dinh(Tgiac(SecTgiac).d3).Z
                    If zmin < dinh(Tgiac(FirstTgiac).d2).Z Then zmin = dinh(Tgiac(FirstTgiac).d2).Z
                    If zmin < dinh(Tgiac(FirstTgiac).d3).Z Then zmin = dinh(Tgiac(FirstTgiac).d3).Z
                    If zmin < dinh(Tgiac(SecTgiac).d1).Z Then zmin = dinh(Tgiac(SecTgiac).d1).Z
                    If zmin < dinh(Tgiac(SecTgiac).d2).Z Then zmin = dinh(Tgiac(SecTgiac).d2).Z
                    If zmin < dinh(Tgiac(SecTgiac).d3).Z Then zmin = dinh(Tgiac(SecTgiac).d3).Z

                    ' SecTgiac was found later in the ascending scan, so it is the larger index.
                    ' It is removed before FirstTgiac.
                    If SecTgiac <> 0 Then ntri = Xoa_Tgiac(SecTgiac)
                    If FirstTgiac <> 0 Then ntri = Xoa_Tgiac(FirstTgiac)
                    zmin = Math.Round(zmin)

                    zmax = Int(zmax / Val(frmVeDmuc.txtHz.Text)) * Val(frmVeDmuc.txtHz.Text)
                    If VELAI = True Then frmVeDmuc.VeBD(zmax, zmin)
                End If
                ' The picked line is erased whether or not any triangle matched it.
                Draw.EntityErase(e.hEnt, 1)
                Draw.Update()
            End If
        End If

        ' Flips a triangulation edge: the diagonal shared by two triangles is replaced by the
        ' other diagonal of their four-sided outline.
        If LENH = 3 And e.bSelect = 1 Then
            If Draw.EntityGetType(e.hEnt) = dpType.plLine Then
                Xdau1 = Draw.LineGetX1(e.hEnt)
                Ydau1 = Draw.LineGetY1(e.hEnt)
                Zdau1 = Draw.LineGetZ1(e.hEnt)
                Xcuoi1 = Draw.LineGetX2(e.hEnt)
                Ycuoi1 = Draw.LineGetY2(e.hEnt)
                Zcuoi1 = Draw.LineGetZ2(e.hEnt)
                ' The first matching triangle records the picked edge's start as ndinh1, its end
                ' as ndinh3, and its third corner as ndinh2. The second matching triangle records
                ' only its corner opposite the edge, as ndinhFirst.
                For i = 1 To ntri
                    If dinh(Tgiac(i).d1).X = Ydau1 And dinh(Tgiac(i).d1).Y = Xdau1 Then
                        If dinh(Tgiac(i).d2).X = Ycuoi1 And dinh(Tgiac(i).d2).Y = Xcuoi1 Then
                            If SFirstTgiac = 0 Then
                                SFirstTgiac = i
                                ndinh1 = Tgiac(i).d1
                                ndinh3 = Tgiac(i).d2
                                ndinh2 = Tgiac(i).d3
                            Else
                                SSecTgiac = i
                                ndinhFirst = Tgiac(i).d3
                            End If
                        End If
                        If dinh(Tgiac(i).d3).X = Ycuoi1 And dinh(Tgiac(i).d3).Y = Xcuoi1 Then

                            If SFirstTgiac = 0 Then
                                SFirstTgiac = i
                                ndinh1 = Tgiac(i).d1
                                ndinh3 = Tgiac(i).d3
                                ndinh2 = Tgiac(i).d2
                            Else
                                SSecTgiac = i
                                ndinhFirst = Tgiac(i).d2
                            End If

                        End If
                        If (SFirstTgiac <> 0) And (SSecTgiac <> 0) Then Exit For
                    End If
                    If dinh(Tgiac(i).d2).X = Ydau1 And dinh(Tgiac(i).d2).Y = Xdau1 Then
                        If dinh(Tgiac(i).d3).X = Ycuoi1 And dinh(Tgiac(i).d3).Y = Xcuoi1 Then

                            If SFirstTgiac = 0 Then
                                SFirstTgiac = i
                                ndinh1 = Tgiac(i).d2
                                ndinh3 = Tgiac(i).d3
                                ndinh2 = Tgiac(i).d1
                            Else
                                SSecTgiac = i
                                ndinhFirst = Tgiac(i).d1
                            End If
                        End If

                        If dinh(Tgiac(i).d1).X = Ycuoi1 And dinh(Tgiac(i).d1).Y = Xcuoi1 Then
                            If SFirstTgiac = 0 Then
                                SFirstTgiac = i
                                ndinh1 = Tgiac(i).d2
                                ndinh3 = Tgiac(i).d1
                                ndinh2 = Tgiac(i).d3
                            Else
                                SSecTgiac = i
                                ndinhFirst = Tgiac(i).d3
                            End If
                        End If
                        If (SFirstTgiac <> 0) And (SSecTgiac <> 0) Then Exit For
                    End If
                    If dinh(Tgiac(i).d3).X = Ydau1 And dinh(Tgiac(i).d3).Y = Xdau1 Then
                        If dinh(Tgiac(i).d1).X = Ycuoi1 And dinh(Tgiac(i).d1).Y = Xcuoi1 Then
                            If SFirstTgiac = 0 Then
                                SFirstTgiac = i
                                ndinh1 = Tgiac(i).d3
                                ndinh3 = Tgiac(i).d1
                                ndinh2 = Tgiac(i).d2
                            Else
                                SSecTgiac = i
                                ndinhFirst = Tgiac(i).d2
                            End If
                        End If
                        If dinh(Tgiac(i).d2).X = Ycuoi1 And dinh(Tgiac(i).d2).Y = Xcuoi1 Then
                            If SFirstTgiac = 0 Then
                                SFirstTgiac = i
                                ndinh1 = Tgiac(i).d3
                                ndinh3 = Tgiac(i).d2
                                ndinh2 = Tgiac(i).d1
                            Else
                                SSecTgiac = i
                                ndinhFirst = Tgiac(i).d1
                            End If
                        End If
                        If (SFirstTgiac <> 0) And (SSecTgiac <> 0) Then Exit For
                    End If
                Next
                If (SFirstTgiac <> 0) And (SSecTgiac <> 0) Then
                    ' The flip is accepted only when the WhichSide results for ndinh1 and ndinh3,
                    ' taken against ndinh2 and ndinhFirst, have strictly opposite signs. A zero or
                    ' matching sign is rejected with the warning message.
                    If Math.Sign(WhichSide(dinh(ndinh1).X, dinh(ndinh1).Y, dinh(ndinh2).X, dinh(ndinh2).Y, dinh(ndinhFirst).X, dinh(ndinhFirst).Y)) * Math.Sign(WhichSide(dinh(ndinh3).X, dinh(ndinh3).Y, dinh(ndinh2).X, dinh(ndinh2).Y, dinh(ndinhFirst).X, dinh(ndinhFirst).Y)) < 0 Then
                        ' The two triangles are rewired to (ndinh1, ndinh2, ndinhFirst) and
                        ' (ndinh3, ndinh2, ndinhFirst), so they now share the edge
                        ' ndinh2–ndinhFirst.
                        Tgiac(SFirstTgiac).d1 = ndinh1
                        Tgiac(SFirstTgiac).d2 = ndinh2
                        Tgiac(SFirstTgiac).d3 = ndinhFirst
                        Tgiac(SSecTgiac).d1 = ndinh3
                        Tgiac(SSecTgiac).d2 = ndinh2
                        Tgiac(SSecTgiac).d3 = ndinhFirst

                        Xdau1 = dinh(ndinh2).X
                        Ydau1 = dinh(ndinh2).Y
                        Zdau1 = dinh(ndinh2).Z

                        Xcuoi1 = dinh(ndinhFirst).X
                        Ycuoi1 = dinh(ndinhFirst).Y
                        Zcuoi1 = dinh(ndinhFirst).Z
                        ' The picked line is moved onto the new diagonal. dinh's Y goes into the
                        ' drawing X and dinh's X into the drawing Y, reversing the swap made when
                        ' the endpoints were read.
                        Draw.LinePutX1(e.hEnt, Ydau1)
                        Draw.LinePutY1(e.hEnt, Xdau1)
                        Draw.LinePutZ1(e.hEnt, Zdau1)
                        Draw.LinePutX2(e.hEnt, Ycuoi1)
                        Draw.LinePutY2(e.hEnt, Xcuoi1)
                        Draw.LinePutZ2(e.hEnt, Zcuoi1)

                        ' Here the names match their meaning. The lowest of the four corner
                        ' heights is floored to a multiple of Hz, and the highest is rounded.
                        zmin = dinh(ndinh1).Z
                        zmax = dinh(ndinh1).Z
                        If zmin > dinh(ndinh3).Z Then zmin = dinh(ndinh3).Z
                        If zmin > dinh(ndinh2).Z Then zmin = dinh(ndinh2).Z
                        If zmin > dinh(ndinhFirst).Z Then zmin = dinh(ndinhFirst).Z
                        If zmax < dinh(ndinh3).Z Then zmax = dinh(ndinh3).Z
                        If zmax < dinh(ndinh2).Z Then zmax = dinh(ndinh2).Z
                        If zmax < dinh(ndinhFirst).Z Then zmax = dinh(ndinhFirst).Z
                        zmax = Math.Round(zmax)
                        zmin = Int(zmin / Val(frmVeDmuc.txtHz.Text)) * Val(frmVeDmuc.txtHz.Text)
                        If VELAI = True Then frmVeDmuc.VeBD(zmin, zmax)
                    Else
                        MsgBox("Tứ giác tạo bởi 2 tam giác lõm, không lật cạnh này", vbExclamation, "Cảnh báo")
                    End If
                End If
                Draw.Update()
            End If
        End If
        ' Du1 is the matching tolerance for the point-edit and point-delete commands, which
        ' compare coordinates within 0.00001 instead of exactly.
        Dim Du1 As Double
        'Sua diem
        If LENH = 6 Then
            ' The picked entity is read with the text accessors. Its position and height prefill
            ' frmSuadiem, and the new height is read back with Val after the modal dialog closes.
            If Draw.EntityGetType(e.hEnt) = 5 Then
                Du1 = 0.00001
                Ypdd = Draw.TextGetX(e.hEnt)
                Xpdd = Draw.TextGetY(e.hEnt)
                Zdau = Draw.TextGetZ(e.hEnt)
                frmSuadiem.txtText.Text = Draw.TextGetText(e.hEnt)
                frmSuadiem.txtX.Text = Xpdd
                frmSuadiem.txtY.Text = Ypdd
                frmSuadiem.txtZ.Text = Zdau
                frmSuadiem.ShowDialog()
                zc = Val(frmSuadiem.txtZ.Text)
                ' Nothing beyond the final Update happens if the height was left unchanged.
                If Zdau <> zc Then
                    ' The TIN vertex at the point takes the new height too, so the contours redrawn below use it.
                    For i = 1 To tPoints
                        If Math.Abs(dinh(i).X - Xpdd) < Du1 And Math.Abs(dinh(i).Y - Ypdd) < Du1 Then dinh(i).Z = zc
                    Next
                    ' Visits every layer once. A layer named DMCAI turns on DAVEDM, which the
                    ' redraw at the end depends on. DAVEDM is only ever set to True in this
                    ' handler.
                    dClayer = Draw.GetFirstLayer()
                    Do Until dClayer = 0
                        If Draw.LayerGetName(dClayer) = "DMCAI" Then
                            DAVEDM = True
                        End If
                        If Draw.LayerGetName(dClayer) = "Tendiem" Then
                            ' On the Tendiem layer, only the first text found at the point gets
                            ' the new Z.
                            dEnt = Draw.LayerGetFirstEntity(dClayer)
                            Do Until dEnt = 0
                                If Draw.EntityGetType(dEnt) = 5 Then
                                    If Math.Abs(Draw.TextGetX(dEnt) - Ypdd) < Du1 And Math.Abs(Draw.TextGetY(dEnt) - Xpdd) < Du1 Then
                                        Draw.TextPutZ(dEnt, zc)
                                        Exit Do
                                    End If
                                End If
                                dEnt = Draw.LayerGetNextEntity(dClayer, dEnt)
                            Loop
                        End If
                        'Sua docao
                        If Draw.LayerGetName(dClayer) = "Docao" Then
                            ' On the Docao layer, the matching text gets both the new Z and the
                            ' new height as its shown text.
                            dEnt = Draw.LayerGetFirstEntity(dClayer)
                            Do Until dEnt = 0
                                If Draw.EntityGetType(dEnt) = 5 Then
                                    If Math.Abs(Draw.TextGetX(dEnt) - Ypdd) < Du1 And Math.Abs(Draw.TextGetY(dEnt) - Xpdd) < Du1 Then
                                        Draw.TextPutZ(dEnt, zc)
                                        Draw.TextPutText(dEnt, zc)

                                        Exit Do
                                    End If
                                End If
                                dEnt = Draw.LayerGetNextEntity(dClayer, dEnt)
                            Loop
                        End If
                        If Draw.LayerGetName(dClayer) = "TIN" Then
                            dEnt = Draw.LayerGetFirstEntity(dClayer)
                            ' The redraw range starts as the span between the old and new heights.
                            ' It then widens to include the far endpoint of every TIN line
                            ' touching the point. For example, old 10.2, new 13.6 and far ends 9.1
                            ' and 14.8 give 9.1 to 14.8, which becomes 9 to 15 with Hz = 1.
                            Zdau1 = zc
                            Zcuoi1 = zc
                            If (Zdau1 > Zdau) Then Zdau1 = Zdau
                            If (Zcuoi1 < Zdau) Then Zcuoi1 = Zdau
                            Do Until dEnt = 0
                                If Draw.EntityGetType(dEnt) = dpType.plLine Then
                                    If Math.Abs(Draw.LineGetX1(dEnt) - Ypdd) < Du1 And Math.Abs(Draw.LineGetY1(dEnt) - Xpdd) < Du1 Then
                                        Draw.LinePutZ1(dEnt, zc)
                                        If (Zdau1 > Draw.LineGetZ2(dEnt)) Then Zdau1 = Draw.LineGetZ2(dEnt)
                                        If (Zcuoi1 < Draw.LineGetZ2(dEnt)) Then Zcuoi1 = Draw.LineGetZ2(dEnt)
                                        ' Every branch moves dEnt forward exactly once, so the
                                        ' loop ends when LayerGetNextEntity returns 0.
                                        dEnt = Draw.LayerGetNextEntity(dClayer, dEnt)
                                    Else
                                        If Math.Abs(Draw.LineGetX2(dEnt) - Ypdd) < Du1 And Math.Abs(Draw.LineGetY2(dEnt) - Xpdd) < Du1 Then
                                            Draw.LinePutZ2(dEnt, zc)
                                            If (Zdau1 > Draw.LineGetZ1(dEnt)) Then Zdau1 = Draw.LineGetZ1(dEnt)
                                            If (Zcuoi1 < Draw.LineGetZ1(dEnt)) Then Zcuoi1 = Draw.LineGetZ1(dEnt)
                                            dEnt = Draw.LayerGetNextEntity(dClayer, dEnt)
                                        Else
                                            dEnt = Draw.LayerGetNextEntity(dClayer, dEnt)
                                        End If
                                    End If
                                Else
                                    dEnt = Draw.LayerGetNextEntity(dClayer, dEnt)
                                End If
                            Loop
                        End If
                        dClayer = Draw.GetNextLayer(dClayer)
                    Loop
                    Zcuoi1 = Math.Round(Zcuoi1)
                    ' The lower bound is floored to a multiple of Hz and the upper bound is
                    ' rounded, the same snapping used by the edge commands.
                    Zdau1 = Int(Zdau1 / Val(frmVeDmuc.txtHz.Text)) * Val(frmVeDmuc.txtHz.Text)

                    If DAVEDM = True Then frmVeDmuc.VeBD(Zdau1, Zcuoi1)
                End If
                Draw.Update()
            End If
        End If

        'Xoa diem
        If LENH = 5 And e.bSelect = 1 Then
            ' Deletes a triangulation point that is picked either as text or as a point entity.
            If Draw.EntityGetType(e.hEnt) = 5 Or Draw.EntityGetType(e.hEnt) = 1 Then
                ' The picked name/height text or point gives the vertex, in the swapped order of dinh.
                If Draw.EntityGetType(e.hEnt) = 5 Then
                    Ypdd = Draw.TextGetX(e.hEnt) : Xpdd = Draw.TextGetY(e.hEnt)
                Else
                    Ypdd = Draw.PointGetX(e.hEnt) : Xpdd = Draw.PointGetY(e.hEnt)
                End If
                Du1 = 0.00001
                ' The sentinel values let the first corner set both bounds. If no triangle touches
                ' the point, they stay crossed and the redraw is skipped.
                zmin = 1.0E+300 : zmax = -1.0E+300
                ' Every triangle with a corner at the point is removed; the span of their heights
                ' is redrawn as for edge deletion.
                For i = ntri To 1 Step -1
                    For Each k In New Integer() {Tgiac(i).d1, Tgiac(i).d2, Tgiac(i).d3}
                        If Math.Abs(dinh(k).X - Xpdd) < Du1 And Math.Abs(dinh(k).Y - Ypdd) < Du1 Then
                            For Each Lop In New Integer() {Tgiac(i).d1, Tgiac(i).d2, Tgiac(i).d3}
                                If zmin > dinh(Lop).Z Then zmin = dinh(Lop).Z
                                If zmax < dinh(Lop).Z Then zmax = dinh(Lop).Z
                            Next
                            ntri = Xoa_Tgiac(i)
                            Exit For
                        End If
                    Next
                Next
                ' The TIN edges ending at the point go with its triangles.
                dClayer = GetIdLayer("TIN")
                dEnt = Draw.LayerGetFirstEntity(dClayer)
                ' The loop also stops at once when no TIN layer id is found, that is, when the id
                ' is 0.
                Do Until dClayer = 0 Or dEnt = 0
                    If Draw.EntityGetType(dEnt) = dpType.plLine Then
                        If (Math.Abs(Draw.LineGetX1(dEnt) - Ypdd) < Du1 And Math.Abs(Draw.LineGetY1(dEnt) - Xpdd) < Du1) Or (Math.Abs(Draw.LineGetX2(dEnt) - Ypdd) < Du1 And Math.Abs(Draw.LineGetY2(dEnt) - Xpdd) < Du1) Then Draw.EntityErase(dEnt, 1)
                    End If
                    dEnt = Draw.LayerGetNextEntity(dClayer, dEnt)
                Loop
                If zmax >= zmin Then
                    zmax = Math.Round(zmax)
                    ' Same snapping as before: the lower bound is floored to a multiple of Hz and
                    ' the upper bound is rounded.
                    zmin = Int(zmin / Val(frmVeDmuc.txtHz.Text)) * Val(frmVeDmuc.txtHz.Text)
                    If VELAI = True Then frmVeDmuc.VeBD(zmin, zmax)
                End If
                ' The picked label or point entity itself is erased last.
                Draw.EntityErase(e.hEnt, 1)
                Draw.Update()
            End If
        End If

        ' Appends the picked polyline's vertices to the shared Xdd and Ydd arrays, keeping
        ' whatever those arrays already held.
        If LENH = 12 Then
            If Draw.EntityGetType(e.hEnt) = dpType.plPolyLine Then
                i = -1
                Do
                    i = i + 1
                    ' Xdd and Ydd must already be allocated, since UBound of Nothing throws. Each
                    ' vertex is appended with X and Y swapped, starting from vertex index 0.
                    ReDim Preserve Xdd(UBound(Xdd) + 1)
                    ReDim Preserve Ydd(UBound(Ydd) + 1)
                    Xdd(UBound(Xdd)) = Draw.PlineGetY(e.hEnt, i)
                    Ydd(UBound(Ydd)) = Draw.PlineGetX(e.hEnt, i)
                    ' A vertex at exactly (0, 0) ends the collection and is removed again. i is
                    ' reset so that the loop condition does not matter after Exit Do.
                    If Xdd(UBound(Xdd)) = 0 Then
                        If (Ydd(UBound(Ydd)) = 0) Then
                            i = 0
                            ReDim Preserve Xdd(UBound(Xdd) - 1)
                            ReDim Preserve Ydd(UBound(Ydd) - 1)
                            Exit Do
                        End If
                    End If
                Loop While i < Draw.PlineGetNumVers(e.hEnt) - 1
            End If
        End If

    End Sub

End Class
