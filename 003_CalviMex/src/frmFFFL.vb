' Holds survey points in a five-column grid (name, X, Y, Z, code), loads that grid from several
' instrument and text formats, saves it as plain text, GSI lines, a filled Excel template or DXF
' text entities, and draws it into frmDrawing.Draw. Every import, export and draw routine first
' calls SortIndex and then reaches field k through grid column id(k).id, so dragging a header
' changes which column feeds each field, and Grid_ColumnDisplayIndexChanged relabels the headers
' to match. Drawing runs in one pass: Soluong counts the complete leading rows into ndiem, and
' cmdRaidiem_Click copies them into diem(1..ndiem). It then draws a symbol for each code, the
' optional label and point layers, and the auto-join polylines. The counters i and j are form
' fields shared by all of these routines, and every file routine uses file number 1.
Partial Friend Class frmFFFL
    ''' <summary>
    ''' Recent-files menu; OpenFileTOP adds each file it opens, and frmRaidiem_FormClosing writes
    ''' the list back with Save.
    ''' </summary>
    Public WithEvents mruList As CMRmedia.MRUMenu
	''' <summary>
	''' i and j are loop counters shared by every routine in the form, so a call such as SortIndex
	''' or Soluong overwrites the caller's i, which is why cmdRaidiem_Click sets i again after each
	''' call. ndiem is the count from Soluong, and hf the text style used for the labels beside code
	''' symbols.
	''' </summary>
	Private i, j, hf, ndiem As Integer
    ''' <summary>
    ''' Points copied from the grid for drawing, used from index 1 to ndiem; element 0 is left empty
    ''' because grid row r goes to diem(r + 1).
    ''' </summary>
    Private diem() As Point
    Private TextTen As String
    Private TextX As String
    Private TextY As String
    Private TextZ As String
    Private TextMa As String
    ''' <summary>
    ''' One grid row as drawn. The drawing calls pass Y as the first coordinate and X as the second,
    ''' so grid X runs along the drawing's second axis and grid Y along its first.
    ''' </summary>
    Private Structure Point
        Dim Ten As String
        Dim X As Double
        Dim Y As Double
        ''' <summary>
        ''' Elevation from the Z column. cmdRaidiem_Click redimensions diem on each run, so H is 0
        ''' and ma is Nothing for rows whose Z or code cell is empty.
        ''' </summary>
        Dim H As Double
        Dim ma As String
    End Structure

    ''' <summary>
    ''' Pairs a grid column's physical Index (id) with its on-screen DisplayIndex (did) so that
    ''' SortIndex can order the columns by where they are shown.
    ''' </summary>
    Private Structure Index
        Dim id As Integer
        Dim did As Integer
    End Structure
    ''' <summary>
    ''' After SortIndex, id(k).id is the physical column shown at position k: 0 name, 1 X, 2 Y, 3 Z,
    ''' 4 code. Only the first Grid.ColumnCount entries are filled and sorted.
    ''' </summary>
    Private id() As Index

    ''' <summary>
    ''' The recent-files list lives in Documents\CalviMex\Raidiem.xml and keeps at most 5 entries.
    ''' </summary>
    Private Sub frmRaidiem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mruList = New CMRmedia.MRUMenu(RecentToolStripMenuItem, Me)
        mruList.FileName = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\Raidiem.xml"
        mruList.MaxItems = 5
        mruList.Load()


        Grid.Clear()
        ' These headers and alignments match what Grid_ColumnDisplayIndexChanged sets for display
        ' positions 0 to 4, with text fields left-aligned and coordinates right-aligned, so the
        ' labels stay consistent after columns are dragged.
        Grid.Columns(0).HeaderText = " Tên điểm"
        Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grid.Columns(1).HeaderText = " Tọa độ X(m)"
        Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grid.Columns(2).HeaderText = " Tọa độ Y(m)"
        Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grid.Columns(3).HeaderText = " Tọa độ Z(m)"
        Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grid.Columns(4).HeaderText = "Mã điểm"
        Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' These defaults must equal Case labels in cmdRaidiem_Click; a text that matches no Case
        ' leaves the alignment variable n at its earlier value. The elevation position starts at
        ' 'Trên+Trái', which maps to 6.
        cbHformat.Text = "0.00"
        cboTendiem.Text = "Dưới+Trái"
        cboMadiem.Text = "Trên+Phải"
        cboDocao.Text = "Trên+Trái"
    End Sub
    Private Sub frmRaidiem_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        ' The grid keeps fixed margins from the form's outer size: a 1000 by 600 form gives a 780
        ' by 502 grid.
        Grid.Width = Me.Width - 220
        Grid.Height = Me.Height - 98
    End Sub
    ''' <summary>
    ''' Sets ndiem to the number of leading rows whose physical columns 0, 1 and 2 all hold a value,
    ''' stopping at the first row that lacks one. These are physical columns, not the id() mapping.
    ''' Example: rows 1 to 3 full, row 4 missing its third cell and row 5 full gives ndiem = 3, so
    ''' row 5 is never drawn.
    ''' </summary>
    Private Sub Soluong()
        ndiem = 0
        For i = 0 To Grid.RowCount - 1
            If Grid.Rows(i).Cells(0).Value <> Nothing And Grid.Rows(i).Cells(1).Value <> Nothing And Grid.Rows(i).Cells(2).Value <> Nothing Then
                ndiem = ndiem + 1
            Else
                ' Leaving at the first incomplete row keeps out of the count the blank last row
                ' that the import routines leave, since they set RowCount one above the rows they
                ' fill.
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Pairs each column's Index with its DisplayIndex in id() and sorts them by DisplayIndex.
    ''' Dragging a header (AllowUserToOrderColumns) therefore changes which grid column feeds each
    ''' field.
    ''' </summary>
    Private Sub SortIndex()
        'Sort Column DisplayIndex
        ReDim id(Grid.ColumnCount)
        ' Start from each column's physical index and current display position, in physical order.
        For i = 0 To Grid.ColumnCount - 1
            id(i).id = Grid.Columns(i).Index
            id(i).did = Grid.Columns(i).DisplayIndex
        Next
        ' Exchange sort by did. Example: with column 3 dragged to the front, the display positions
        ' of columns 0 to 4 are 1, 2, 3, 0, 4; after sorting, id(0..4).id = 3, 0, 1, 2, 4, so the
        ' name is read from physical column 3.
        For i = 0 To Grid.ColumnCount - 2
            For j = i + 1 To Grid.ColumnCount - 1
                If id(i).did > id(j).did Then
                    Dim Index As Index
                    Index = id(i)
                    id(i) = id(j)
                    id(j) = Index
                End If
            Next j
        Next i
    End Sub
    ''' <summary>
    ''' Saving the recent list here lets entries added by OpenFileTOP during the session appear at
    ''' the next Load.
    ''' </summary>
    Private Sub frmRaidiem_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'luu the mrulist
        mruList.Save()
        'giai phong bo nho
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Under On Error Resume Next, a failing statement is skipped and execution goes on with the
    ''' next one. An error in one row, such as an empty name cell whose Value has no ToString,
    ''' therefore leaves that field at its default and the run continues. Steps: set up the text
    ''' style and blocks, copy rows into diem, draw a symbol per code, then the optional label and
    ''' point layers, then the auto-join lines.
    ''' </summary>
    Private Sub cmdRaidiem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRaidiem.Click
        On Error Resume Next
        ' ReDim without Preserve clears every point, and RowCount + 1 elements is enough because
        ' ndiem never exceeds RowCount.
        ReDim diem(Grid.RowCount)
        Dim dduong(), str As String
        Dim h1, h2, tileho As Double
        Dim n, khoi, tstyle As Integer
        ' The drawing form is opened if hidden, minimized during the work and maximized at the
        ' end.
        If frmDrawing.Visible = False Then frmDrawing.Show()
        SortIndex()
        hf = 0
        ' Walk the text styles from GetFirstTStyle until GetNextTStyle returns 0, looking for one
        ' named VnArial; if none is found it is added from the .vcf file, and hf is then made
        ' current for the code-symbol labels.
        tstyle = frmDrawing.Draw.GetFirstTStyle
        Do While tstyle <> 0
            If frmDrawing.Draw.TStyleGetName(tstyle) = "VnArial" Then
                hf = tstyle
                Exit Do
            End If
            tstyle = frmDrawing.Draw.GetNextTStyle(tstyle)
        Loop
        If hf = 0 Then
            hf = frmDrawing.Draw.AddTStyle("VnArial", ".VnArial.vcf")
        End If
        frmDrawing.Draw.SetCurTStyle(hf)
        ' Blocks from Block.dwg in the program folder are loaded into the drawing so that codes
        ' can be matched to block names in the Case Else branch.
        frmDrawing.Draw.AddBlockFile(My.Application.Info.DirectoryPath & "\Block.dwg")
        ReDim dduong(frmDrawing.Draw.CountBlocks)
        khoi = frmDrawing.Draw.GetFirstBlock
        i = 0
        ' The block list is walked from GetFirstBlock until GetNextBlock returns 0, filling dduong
        ' from index 0.
        Do While khoi <> 0
            dduong(i) = frmDrawing.Draw.BlockGetName(khoi)
            i = i + 1
            khoi = frmDrawing.Draw.GetNextBlock(khoi)
        Loop
        frmDrawing.WindowState = FormWindowState.Minimized
        lbTiendo.Visible = True
        lbTiendo.Text = "Đang đọc dữ liệu"
        ' Soluong must run before the progress bar and the point loops, since ndiem bounds both.
        Call Soluong()
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = ndiem

        'VE
        Dim ident As Integer
        Dim sokytu, vitri, mblock, tlayer As Integer
        Dim local As String
        ' local is the elevation format used only by the Docao layer; the labels beside code
        ' symbols always use '0.000'.
        local = cbHformat.Text
        ' tileho is the width factor for every text, and h1 is both the text height and the unit
        ' for every symbol size: with h1 = 2 the DC square has side 1.6 and its ticks reach 1.6
        ' from the point.
        tileho = Val(txtWidth.Text)
        h1 = Val(txtHeight.Text)
        ' Code symbols and their labels all go on layer CHUGIAI; its id is fetched by name after
        ' the layer is added.
        frmDrawing.Draw.AddLayer("CHUGIAI", 7, 1, 1)
        tlayer = mdCadApi3.GetIdLayer("CHUGIAI")
        mblock = frmDrawing.Draw.CountBlocks
        ' Block names are gathered again, trimmed, into dduong(0 to CountBlocks - 1); the extra
        ' last slot stays empty. mblock keeps the count for the search in Case Else.
        ReDim dduong(mblock)
        i = 0
        khoi = frmDrawing.Draw.GetFirstBlock
        Do While khoi <> 0
            dduong(i) = Trim(frmDrawing.Draw.BlockGetName(khoi))
            khoi = frmDrawing.Draw.GetNextBlock(khoi)
            i = i + 1
        Loop

        ' Row i - 1 fills diem(i). Name, X and Y are read through id(0..2); Z and code are
        ' optional, and a point without a code gets no symbol but still gets the label and point
        ' entities below.
        For i = 1 To ndiem
            ProgressBar1.Value = i
            diem(i).Ten = Trim(Grid.Rows(i - 1).Cells(id(0).id).Value.ToString)
            diem(i).X = Val(Grid.Rows(i - 1).Cells(id(1).id).Value)
            diem(i).Y = Val(Grid.Rows(i - 1).Cells(id(2).id).Value)
            If Grid.Rows(i - 1).Cells(id(3).id).Value <> Nothing Then
                diem(i).H = Val(Grid.Rows(i - 1).Cells(id(3).id).Value)
            End If
            If Grid.Rows(i - 1).Cells(id(4).id).Value <> Nothing Then
                diem(i).ma = Trim(Grid.Rows(i - 1).Cells(id(4).id).Value.ToString)
                ' MTG, DC, MCS, MOC and CP are drawn from lines, polylines and circles; any other
                ' code is looked up among the block names.
                Select Case diem(i).ma
                    Case "MTG" 'moc trien
                        'Ve moc tru, bat dau tu mui ten va di chuyen theo chieu kim dong ho
                        frmDrawing.Draw.ClearVertices()
                        ' MTG is a triangle around the point: the apex 0.55·h1 ahead along X, the
                        ' base corners 0.46·h1 to either side along Y and 0.257·h1 back along X.
                        ' With h1 = 1 the base is 0.92 wide.
                        frmDrawing.Draw.AddVertex2(diem(i).Y, diem(i).X + 0.55 * h1, 0, 0, 1, 1)
                        frmDrawing.Draw.AddVertex2(diem(i).Y - 0.46 * h1, diem(i).X - 0.257 * h1, 0, 0, 1, 1)
                        frmDrawing.Draw.AddVertex2(diem(i).Y + 0.46 * h1, diem(i).X - 0.257 * h1, 0, 0, 1, 1)
                        ident = frmDrawing.Draw.AddPolyline(0, -1)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        'duong cach da so
                        sokytu = Len(diem(i).Ten)
                        If sokytu < Len(Format(diem(i).H, "0.000")) Then
                            sokytu = Len(Format(diem(i).H, "0.00"))
                        End If
                        sokytu = sokytu - 1
                        ' The leader lies along the first axis at the point's X. The name
                        ' (alignment 1, 'Dưới+Giữa' in the Select below) sits h1/4 above its
                        ' midpoint and the elevation (alignment 7, 'Trên+Giữa') h1/4 below, so the
                        ' two read above and below the line.
                        ident = frmDrawing.Draw.AddLine(diem(i).Y + h1, diem(i).X, 0, diem(i).Y + h1 + sokytu * h1, diem(i).X, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ' H is passed as the text's elevation, so the labels sit at the point's
                        ' height.
                        ident = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y + h1 + sokytu * h1 / 2, diem(i).X + h1 / 4, diem(i).H, 1, h1, tileho, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddText2(Format(diem(i).H, "0.000"), diem(i).Y + h1 + sokytu * h1 / 2, diem(i).X - h1 / 4, diem(i).H, 7, h1, tileho, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                    ' DC is a square of side 0.8·h1 centred on the point, with four ticks running
                    ' from 0.4·h1 to 0.8·h1 out along each axis, followed by the same leader and
                    ' labels as MTG.
                    Case "DC" 'doi cop
                        'Ve doi cop
                        frmDrawing.Draw.ClearVertices()
                        frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * h1, diem(i).X - 0.4 * h1, 0, 0, 1, 1)
                        frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * h1, diem(i).X - 0.4 * h1, 0, 0, 1, 1)
                        frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * h1, diem(i).X + 0.4 * h1, 0, 0, 1, 1)
                        frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * h1, diem(i).X + 0.4 * h1, 0, 0, 1, 1)
                        ident = frmDrawing.Draw.AddPolyline(0, -1)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        'Tim tam mo rong 0.4 dai 0.8
                        ident = frmDrawing.Draw.AddLine(diem(i).Y + 0.4 * h1, diem(i).X, 0, diem(i).Y + 0.8 * h1, diem(i).X, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X + 0.4 * h1, 0, diem(i).Y, diem(i).X + 0.8 * h1, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddLine(diem(i).Y - 0.4 * h1, diem(i).X, 0, diem(i).Y - 0.8 * h1, diem(i).X, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X - 0.4 * h1, 0, diem(i).Y, diem(i).X - 0.8 * h1, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        sokytu = Len(diem(i).Ten)
                        If sokytu < Len(Format(diem(i).H, "0.000")) Then
                            sokytu = Len(Format(diem(i).H, "0.00"))
                        End If
                        sokytu = sokytu - 1
                        ident = frmDrawing.Draw.AddLine(diem(i).Y + h1, diem(i).X, 0, diem(i).Y + h1 + sokytu * h1, diem(i).X, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)

                        ident = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y + h1 + sokytu * h1 / 2, diem(i).X + h1 / 4, diem(i).H, 1, h1, tileho, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)

                        ident = frmDrawing.Draw.AddText2(Format(diem(i).H, "0.000"), diem(i).Y + h1 + sokytu * h1 / 2, diem(i).X - h1 / 4, diem(i).H, 7, h1, tileho, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                    ' MCS draws the same square, ticks and labels as DC and MOC; each branch holds
                    ' its own copy, so changing one symbol does not change the others.
                    Case "MCS" 'moc chon song
                        'Ve moc chon song
                        frmDrawing.Draw.ClearVertices()
                        frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * h1, diem(i).X - 0.4 * h1, 0, 0, 1, 1)
                        frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * h1, diem(i).X - 0.4 * h1, 0, 0, 1, 1)
                        frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * h1, diem(i).X + 0.4 * h1, 0, 0, 1, 1)
                        frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * h1, diem(i).X + 0.4 * h1, 0, 0, 1, 1)
                        ident = frmDrawing.Draw.AddPolyline(0, -1)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        'Tim tam mo rong 0.4 dai 0.8
                        ident = frmDrawing.Draw.AddLine(diem(i).Y + 0.4 * h1, diem(i).X, 0, diem(i).Y + 0.8 * h1, diem(i).X, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X + 0.4 * h1, 0, diem(i).Y, diem(i).X + 0.8 * h1, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddLine(diem(i).Y - 0.4 * h1, diem(i).X, 0, diem(i).Y - 0.8 * h1, diem(i).X, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X - 0.4 * h1, 0, diem(i).Y, diem(i).X - 0.8 * h1, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        sokytu = Len(diem(i).Ten)
                        If sokytu < Len(Format(diem(i).H, "0.000")) Then
                            sokytu = Len(Format(diem(i).H, "0.00"))
                        End If
                        sokytu = sokytu - 1
                        ident = frmDrawing.Draw.AddLine(diem(i).Y + h1, diem(i).X, 0, diem(i).Y + h1 + sokytu * h1, diem(i).X, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y + h1 + sokytu * h1 / 2, diem(i).X + h1 / 4, diem(i).H, 1, h1, tileho, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddText2(Format(diem(i).H, "0.000"), diem(i).Y + h1 + sokytu * h1 / 2, diem(i).X - h1 / 4, diem(i).H, 7, h1, tileho, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                    ' MOC uses the DC geometry unchanged.
                    Case "MOC" 'moc go
                        'Ve moc go
                        frmDrawing.Draw.ClearVertices()
                        frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * h1, diem(i).X - 0.4 * h1, 0, 0, 1, 1)
                        frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * h1, diem(i).X - 0.4 * h1, 0, 0, 1, 1)
                        frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * h1, diem(i).X + 0.4 * h1, 0, 0, 1, 1)
                        frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * h1, diem(i).X + 0.4 * h1, 0, 0, 1, 1)
                        ident = frmDrawing.Draw.AddPolyline(0, -1)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        'Tim tam mo rong 0.4 dai 0.8
                        ident = frmDrawing.Draw.AddLine(diem(i).Y + 0.4 * h1, diem(i).X, 0, diem(i).Y + 0.8 * h1, diem(i).X, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X + 0.4 * h1, 0, diem(i).Y, diem(i).X + 0.8 * h1, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddLine(diem(i).Y - 0.4 * h1, diem(i).X, 0, diem(i).Y - 0.8 * h1, diem(i).X, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X - 0.4 * h1, 0, diem(i).Y, diem(i).X - 0.8 * h1, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        sokytu = Len(diem(i).Ten)
                        If sokytu < Len(Format(diem(i).H, "0.000")) Then
                            sokytu = Len(Format(diem(i).H, "0.00"))
                        End If
                        sokytu = sokytu - 1
                        ident = frmDrawing.Draw.AddLine(diem(i).Y + h1, diem(i).X, 0, diem(i).Y + h1 + sokytu * h1, diem(i).X, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y + h1 + sokytu * h1 / 2, diem(i).X + h1 / 4, diem(i).H, 1, h1, tileho, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddText2(Format(diem(i).H, "0.000"), diem(i).Y + h1 + sokytu * h1 / 2, diem(i).X - h1 / 4, diem(i).H, 7, h1, tileho, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                    ' CP replaces the square with a circle of radius 0.4·h1 and keeps the same
                    ' four ticks, leader and labels.
                    Case "CP" 'can phao
                        ident = frmDrawing.Draw.AddCircle(diem(i).Y, diem(i).X, 0, 0.4 * h1)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        'Ve moi ten
                        ident = frmDrawing.Draw.AddLine(diem(i).Y + 0.4 * h1, diem(i).X, 0, diem(i).Y + 0.8 * h1, diem(i).X, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X + 0.4 * h1, 0, diem(i).Y, diem(i).X + 0.8 * h1, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddLine(diem(i).Y - 0.4 * h1, diem(i).X, 0, diem(i).Y - 0.8 * h1, diem(i).X, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X - 0.4 * h1, 0, diem(i).Y, diem(i).X - 0.8 * h1, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        sokytu = Len(diem(i).Ten)
                        If sokytu < Len(Format(diem(i).H, "0.000")) Then
                            sokytu = Len(Format(diem(i).H, "0.00"))
                        End If
                        sokytu = sokytu - 1
                        ident = frmDrawing.Draw.AddLine(diem(i).Y + h1, diem(i).X, 0, diem(i).Y + h1 + sokytu * h1, diem(i).X, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y + h1 + sokytu * h1 / 2, diem(i).X + h1 / 4, diem(i).H, 1, h1, tileho, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        ident = frmDrawing.Draw.AddText2(Format(diem(i).H, "0.000"), diem(i).Y + h1 + sokytu * h1 / 2, diem(i).X - h1 / 4, diem(i).H, 7, h1, tileho, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                    ' The first block whose name equals the code, ignoring case, is inserted at
                    ' the point with h1; the loop also covers index mblock, whose slot is empty. A
                    ' code that matches no block draws nothing here.
                    Case Else
                        For n = 0 To mblock
                            If UCase(dduong(n)) = UCase(diem(i).ma) Then
                                Call InsertBlock(dduong(n), diem(i).Y, diem(i).X, diem(i).H, h1, 0)
                                Exit For
                            End If
                        Next
                End Select
            End If
        Next i
        ' Label layers use the style named Chuan; if none exists, hf1 stays 0 and that value is
        ' passed to SetCurTStyle.
        Dim hf1 As Integer
        hf1 = 0
        tstyle = frmDrawing.Draw.GetFirstTStyle
        Do While tstyle <> 0
            If frmDrawing.Draw.TStyleGetName(tstyle) = "Chuan" Then
                hf1 = tstyle
                Exit Do
            End If
            tstyle = frmDrawing.Draw.GetNextTStyle(tstyle)
        Loop
        frmDrawing.Draw.SetCurTStyle(hf1)
        ' The position text maps to row·3 + column, with rows Dưới, Giữa, Trên as 0, 1, 2 and
        ' columns Trái, Giữa, Phải as 0, 1, 2: 'Giữa+Phải' gives 3 + 2 = 5. The same number is
        ' passed as the AddText2 alignment.
        If ChkTendiem.Checked = True Then
            Select Case cboTendiem.Text
                Case "Dưới+Trái" : n = 0
                Case "Dưới+Giữa" : n = 1
                Case "Dưới+Phải" : n = 2
                Case "Giữa+Trái" : n = 3
                Case "Giữa+Giữa" : n = 4
                Case "Giữa+Phải" : n = 5
                Case "Trên+Trái" : n = 6
                Case "Trên+Giữa" : n = 7
                Case "Trên+Phải" : n = 8
            End Select
            frmDrawing.Draw.AddLayer("Tendiem", 7, 1, 1)
            tlayer = mdCadApi3.GetIdLayer("Tendiem")
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = ndiem
            lbTiendo.Text = "Đang vẽ lớp tên điểm"
            ' DoEvents lets the status text and progress bar repaint before the long loop.
            System.Windows.Forms.Application.DoEvents()
            For i = 1 To ndiem
                ProgressBar1.Value = i
                ident = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y, diem(i).X, diem(i).H, n, h1, tileho, 0, 1)
                frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
            Next i
        End If
        ' Code labels use the same mapping; a point without a code passes Nothing as the text.
        If ChkMadiem.Checked = True Then
            Select Case cboMadiem.Text
                Case "Dưới+Trái" : n = 0
                Case "Dưới+Giữa" : n = 1
                Case "Dưới+Phải" : n = 2
                Case "Giữa+Trái" : n = 3
                Case "Giữa+Giữa" : n = 4
                Case "Giữa+Phải" : n = 5
                Case "Trên+Trái" : n = 6
                Case "Trên+Giữa" : n = 7
                Case "Trên+Phải" : n = 8
            End Select
            frmDrawing.Draw.AddLayer("Madiem", 5, 1, 1)
            tlayer = mdCadApi3.GetIdLayer("Madiem")
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = ndiem
            lbTiendo.Text = "Đang vẽ lớp mã điểm"
            System.Windows.Forms.Application.DoEvents()
            For i = 1 To ndiem
                ProgressBar1.Value = i
                ident = frmDrawing.Draw.AddText2(diem(i).ma, diem(i).Y, diem(i).X, diem(i).H, n, h1, tileho, 0, 1)
                frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
            Next i
        End If
        ' Besides the nine alignments, 9 and 10 select the dot-centred and split layouts handled
        ' in the loop.
        If ChkDocao.Checked = True Then
            Select Case cboDocao.Text
                Case "Dưới+Trái" : n = 0
                Case "Dưới+Giữa" : n = 1
                Case "Dưới+Phải" : n = 2
                Case "Giữa+Trái" : n = 3
                Case "Giữa+Giữa" : n = 4
                Case "Giữa+Phải" : n = 5
                Case "Trên+Trái" : n = 6
                Case "Trên+Giữa" : n = 7
                Case "Trên+Phải" : n = 8
                Case "Dấu chấm" : n = 9
                Case "Tách Z" : n = 10
            End Select
            frmDrawing.Draw.AddLayer("Docao", 22, 1, 1)
            tlayer = mdCadApi3.GetIdLayer("Docao")
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = ndiem
            lbTiendo.Text = "Đang vẽ lớp độ cao"
            System.Windows.Forms.Application.DoEvents()
            For i = 1 To ndiem
                ProgressBar1.Value = i
                ' Values 0 to 8 are plain alignments: 12.3456 with format '0.00' is written as
                ' '12.35'.
                If n < 9 Then
                    ident = frmDrawing.Draw.AddText2(Format(diem(i).H, local), diem(i).Y, diem(i).X, diem(i).H, n, h1, tileho, 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                ElseIf n = 9 Then   'Dau cham
                    ' The text is shifted so that its decimal point falls on the point, taking
                    ' each character as h1 wide. Example: '12.35' has length 5 with the point at
                    ' 3, so h2 = (3 − 3)·h1 = 0, while '123.45' gives h2 = (3.5 − 4)·h1 = −0.5·h1.
                    ' When the text has no '.', vitri is 0 and h2 = (Len + 1)/2·h1.
                    dong = Trim(Format(diem(i).H, local))
                    vitri = InStr(dong, ".", CompareMethod.Text)
                    h2 = ((Len(dong) + 1) / 2 - vitri) * h1
                    ' Alignment 1 centres the text horizontally on Y + h2, 0.05 below the point
                    ' along X.
                    ident = frmDrawing.Draw.AddText2(dong, diem(i).Y + h2, diem(i).X - 0.05, diem(i).H, 1, h1, tileho, 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                Else 'Tach Z
                    dong = Trim(Format(diem(i).H, local))
                    ' The separator comes from the current culture, the same one Format uses, so
                    ' the split follows the text as it was formatted.
                    vitri = InStr(dong, System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, CompareMethod.Text)
                    ' These are the decimals after the decimal point; with none (format "0") the
                    ' whole text is the whole part and str is empty.
                    If vitri = 0 Then vitri = Len(dong) + 1
                    str = Mid(dong, vitri + 1, Len(dong))
                    ' The whole part is the formatted text before the point, so 12.999 with "0.00"
                    ' gives "13" and "00", and -0.5 gives "-0" and "50". The whole part is aligned
                    ' 2 (bottom right) and the decimals 3 (middle left) at 0.8 height, both at the
                    ' point.
                    ident = frmDrawing.Draw.AddText2(Mid(dong, 1, vitri - 1), diem(i).Y, diem(i).X, diem(i).H, 2, h1, tileho, 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                    ident = frmDrawing.Draw.AddText2(str, diem(i).Y, diem(i).X, diem(i).H, 3, h1 * 0.8, tileho, 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                End If
            Next i
        End If
        ' A point entity is placed at each location on layer diem.
        If ChkDiem.Checked = True Then
            frmDrawing.Draw.AddLayer("diem", 2, 1, 1)
            tlayer = mdCadApi3.GetIdLayer("diem")
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = ndiem
            lbTiendo.Text = "Đang vẽ lớp điểm"
            System.Windows.Forms.Application.DoEvents()
            For i = 1 To ndiem
                ProgressBar1.Value = i
                ident = frmDrawing.Draw.AddPoint(diem(i).Y, diem(i).X, diem(i).H)
                frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
            Next i
        End If
        'Noi ma so tu dong
        frmDrawing.Draw.AddLayer("Noitudong", 4, 1, 1)
        tlayer = mdCadApi3.GetIdLayer("Noitudong")
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = ndiem
        System.Windows.Forms.Application.DoEvents()
        For i = 1 To ndiem
            ProgressBar1.Value = i
            ' A code ending in "+" opens a line at that point, and the scan starts at the next
            ' row. Later rows with the bare code add vertices in grid order. The first row
            ' coded with "-" in place of "+" adds the last vertex, emits the polyline and stops.
            ' Reaching the last row, or a row with the "+" code, emits the polyline built so far
            ' and stops. Example: A+, A, B, A, A- joins A+, the two A points and A-,
            ' skipping B.
            If gRight(diem(i).ma, 1) = "+" Then
                ' Each line starts from a cleared vertex list with the '+' point as its first
                ' vertex.
                frmDrawing.Draw.ClearVertices()
                frmDrawing.Draw.AddVertex2(diem(i).Y, diem(i).X, 0, 0, 1, 1)
                ' str is the code without its final '+': 'A+' gives 'A', and the line then ends at
                ' 'A-' or at the next 'A+'.
                str = gLeft(diem(i).ma, Len(diem(i).ma) - 1)
                ' A '+' on the last point opens no line, because this loop then has no rows to
                ' scan.
                For j = i + 1 To ndiem
                    If diem(j).ma = str Then
                        frmDrawing.Draw.AddVertex2(diem(j).Y, diem(j).X, 0, 0, 1, 1)
                    End If
                    If diem(j).ma = str & "-" Then
                        frmDrawing.Draw.AddVertex2(diem(j).Y, diem(j).X, 0, 0, 1, 1)
                        ident = frmDrawing.Draw.AddPolyline(0, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        Exit For
                    End If
                    ' A second 'A+' ends the current line at the previous vertex without adding
                    ' itself, and the outer loop later opens a new line from it. If the last row
                    ' is an 'A-' end, the branch above has already emitted the line and left.
                    If j = ndiem Or diem(j).ma = str & "+" Then
                        ident = frmDrawing.Draw.AddPolyline(0, 0)
                        frmDrawing.Draw.EntityPutLayerID(ident, tlayer)
                        Exit For
                    End If
                Next
            End If
        Next i

        ' The drawing form comes forward and this form is minimized before the drawing is
        ' refreshed.
        ProgressBar1.Visible = False
        lbTiendo.Visible = False
        frmDrawing.WindowState = FormWindowState.Maximized
        Me.WindowState = FormWindowState.Minimized
        frmDrawing.Draw.Update()
        frmDrawing.Draw.Execute(102)
    End Sub
    Private Sub cmdThoat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdThoat.Click
        Me.Close()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Writes a minimal DXF with a single ENTITIES section. For each row with a name it emits a
    ''' TEXT on layer Tendiem with the name, a TEXT on Docao with the Z text, and a TEXT on Madiem
    ''' with the code when the code is not blank. Group codes: 10/20/30 insertion point, 11/21/31
    ''' alignment point, 40 height, 41 width factor, 72 horizontal justification, 1 text, 8 layer,
    ''' 62 colour number.
    ''' </summary>
    Private Sub mnuXuattepDXF_Click(sender As System.Object, e As System.EventArgs)
        On Error Resume Next
        With dlgCommonDialogSave
            .Title = "Lưu tệp tin *dxf "
            .Filter = "Tệp (*.dxf)|*.dxf"
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        ' Under On Error Resume Next, the Err check right after FileOpen is what stops the export
        ' when the file cannot be created.
        FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : Exit Sub
        PrintLine(1, "0")
        PrintLine(1, "SECTION")
        PrintLine(1, "2")
        PrintLine(1, "ENTITIES")
        SortIndex()
        For i = 0 To Grid.RowCount - 1
            ' Rows without a name are skipped, which includes the blank last row.
            If Grid.Rows(i).Cells(id(0).id).Value Is Nothing Then Continue For
            PrintLine(1, "0")
            PrintLine(1, "TEXT")
            PrintLine(1, "8")
            PrintLine(1, "Tendiem")
            PrintLine(1, "10")
            ' As in the drawing, grid Y becomes the DXF X coordinate and grid X the DXF Y.
            PrintLine(1, Grid.Rows(i).Cells(id(2).id).Value.ToString)
            PrintLine(1, "20")
            PrintLine(1, Grid.Rows(i).Cells(id(1).id).Value.ToString)
            PrintLine(1, "30")
            PrintLine(1, Trim(Grid.Rows(i).Cells(id(3).id).Value.ToString))
            PrintLine(1, "40")
            PrintLine(1, Val(Me.txtHeight.Text))
            PrintLine(1, "1")
            PrintLine(1, Grid.Rows(i).Cells(id(0).id).Value.ToString)
            PrintLine(1, "41")
            ' The name text uses a fixed width factor of 0.7, while the other two texts take
            ' theirs from txtWidth.
            PrintLine(1, "0.7")
            PrintLine(1, "72")
            ' Justification 1 centres the text on the alignment point, which repeats the insertion
            ' point.
            PrintLine(1, "1")
            PrintLine(1, "11")
            PrintLine(1, Grid.Rows(i).Cells(id(2).id).Value.ToString)
            PrintLine(1, "21")
            PrintLine(1, Grid.Rows(i).Cells(id(1).id).Value.ToString)
            PrintLine(1, "31")
            PrintLine(1, Grid.Rows(i).Cells(id(3).id).Value.ToString)
            PrintLine(1, "0")
            PrintLine(1, "TEXT")
            PrintLine(1, "8")
            PrintLine(1, "Docao")
            ' The Docao and Madiem texts carry colour numbers 7 and 5; the name text has no colour
            ' group.
            PrintLine(1, "62")
            PrintLine(1, "7")

            PrintLine(1, "10")
            PrintLine(1, Grid.Rows(i).Cells(id(2).id).Value.ToString)
            PrintLine(1, "20")
            PrintLine(1, Grid.Rows(i).Cells(id(1).id).Value.ToString)
            PrintLine(1, "30")
            PrintLine(1, Grid.Rows(i).Cells(id(3).id).Value.ToString)
            PrintLine(1, "40")
            PrintLine(1, Val(Me.txtHeight.Text))
            PrintLine(1, "1")
            PrintLine(1, Grid.Rows(i).Cells(id(3).id).Value.ToString)
            PrintLine(1, "41")
            PrintLine(1, Val(Me.txtWidth.Text))
            PrintLine(1, "72")
            PrintLine(1, "1")
            PrintLine(1, "11")
            PrintLine(1, Grid.Rows(i).Cells(id(2).id).Value.ToString)
            PrintLine(1, "21")
            PrintLine(1, Grid.Rows(i).Cells(id(1).id).Value.ToString)
            PrintLine(1, "31")
            PrintLine(1, Grid.Rows(i).Cells(id(3).id).Value.ToString)

            ' CStr turns an empty cell into an empty string, so rows without a code write no third
            ' TEXT.
            If Trim(CStr(Grid.Rows(i).Cells(id(4).id).Value)) <> "" Then
                PrintLine(1, "0")
                PrintLine(1, "TEXT")
                PrintLine(1, "8")
                PrintLine(1, "Madiem")
                PrintLine(1, "62")
                PrintLine(1, "5")

                PrintLine(1, "10")
                PrintLine(1, Grid.Rows(i).Cells(id(2).id).Value.ToString)
                PrintLine(1, "20")
                PrintLine(1, Grid.Rows(i).Cells(id(1).id).Value.ToString)
                PrintLine(1, "30")
                PrintLine(1, Trim(Grid.Rows(i).Cells(id(3).id).Value.ToString))
                PrintLine(1, "40")
                PrintLine(1, Val(Me.txtHeight.Text))
                PrintLine(1, "1")
                PrintLine(1, Grid.Rows(i).Cells(id(4).id).Value.ToString)
                PrintLine(1, "41")
                PrintLine(1, Val(Me.txtWidth.Text))
                PrintLine(1, "72")
                PrintLine(1, "1")
                PrintLine(1, "11")
                PrintLine(1, Grid.Rows(i).Cells(id(2).id).Value.ToString)
                PrintLine(1, "21")
                PrintLine(1, Grid.Rows(i).Cells(id(1).id).Value.ToString)
                PrintLine(1, "31")
                PrintLine(1, Grid.Rows(i).Cells(id(3).id).Value.ToString)
            End If
        Next i
        PrintLine(1, "0")
        PrintLine(1, "ENDSEC")
        PrintLine(1, "0")
        PrintLine(1, "EOF")
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Each position combo is visible only while its layer check box is ticked.
    ''' </summary>
    Private Sub ChkTendiem_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkTendiem.CheckedChanged
        cboTendiem.Visible = ChkTendiem.Checked
    End Sub

    Private Sub ChkMadiem_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkMadiem.CheckedChanged
        cboMadiem.Visible = ChkMadiem.Checked
    End Sub
    Private Sub ChkDocao_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkDocao.CheckedChanged
        cboDocao.Visible = ChkDocao.Checked
    End Sub

    Private Sub mnuNew_Click(sender As System.Object, e As System.EventArgs) Handles mnuNew.Click
        Grid.Clear()
    End Sub

    ''' <summary>
    ''' The filter index picks the format: 1 (TXT) and 2 (XYH) both end in Case Else, 3 writes GSI16
    ''' lines, and 4 fills a copy of the Excel template.
    ''' </summary>
    Private Sub mnuSave_Click(sender As System.Object, e As System.EventArgs) Handles mnuSave.Click
        On Error Resume Next
        Dim diachi, tenxls As String
        Dim n As Integer
        With dlgCommonDialogSave
            .Title = "Lưu tệp tin toạ độ XYH "
            .Filter = "Tệp văn bản TXT (*.TXT)|*.TXT|Tệp toạ độ XYH (*.XYH)|*.XYH|Tệp toạ độ GSI16 (*.GSI)|*.GSI|Tệp định dạng excel XLS (*.XLS)|*.XLS"
            .FileName = ""
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        SortIndex()
        Select Case dlgCommonDialogSave.FilterIndex
            Case 3  'GSI16
                FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Output)
                If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : Exit Sub
                For i = 0 To Grid.RowCount - 1
                    If Grid.Rows(i).Cells(id(0).id).Value Is Nothing Then Continue For
                    Dim TEN, MA, STT, sU, sE, sV, TD As String
                    ' The name is left-padded with zeros to 16 characters: 'P12' becomes
                    ' '0000000000000P12'.
                    TEN = Space(16 - Len(Grid.Rows(i).Cells(id(0).id).Value.ToString.Trim))
                    TEN = TEN.Replace(" ", "0")
                    TEN = TEN & Grid.Rows(i).Cells(id(0).id).Value.ToString.Trim
                    If Grid.Rows(i).Cells(id(4).id).Value <> Nothing Then
                        MA = Space(16 - Len(Grid.Rows(i).Cells(id(4).id).Value.ToString.Trim))
                        MA = MA.Replace(" ", "0")
                        MA = MA & Grid.Rows(i).Cells(id(4).id).Value.ToString.Trim
                    Else
                        ' A missing code is written as sixteen zeros.
                        MA = "0000000000000000"
                    End If
                    ' The row number is padded to four digits from the grid row index, so grid row
                    ' 0 writes '0001' even when earlier rows were skipped.
                    n = i + 1
                    STT = Space(4 - Len(Trim(CStr(n))))
                    STT = STT.Replace(" ", "0")
                    STT = STT & CStr(i + 1)
                    ' Coordinates are rounded to 4 decimals and written as whole units of 0.0001,
                    ' zero-padded to 16 after the sign: 1234.5678 becomes "+0000000012345678". Grid X
                    ' goes to word 81, Y to 82 and Z to 83.
                    sU = Format(Val(Grid.Rows(i).Cells(id(1).id).Value), "0.0000")
                    sU = Trim(CStr(Val(sU) * 10000))
                    TD = Space(16 - Len(sU.TrimStart("-"c)))
                    TD = TD.Replace(" ", "0")
                    ' The sign is taken off before padding and written in front: −12.5 gives
                    ' '-12.5000', then −125000, then '-0000000000125000'.
                    TD = If(sU.StartsWith("-"), "-", "+") & TD & sU.TrimStart("-"c)
                    sU = Format(Val(Grid.Rows(i).Cells(id(2).id).Value), "0.0000")
                    sU = Trim(CStr(Val(sU) * 10000))
                    sE = Space(16 - Len(sU.TrimStart("-"c)))
                    sE = sE.Replace(" ", "0")
                    sE = If(sU.StartsWith("-"), "-", "+") & sE & sU.TrimStart("-"c)
                    sU = Format(Val(Grid.Rows(i).Cells(id(3).id).Value), "0.0000")
                    sU = Trim(CStr(Val(sU) * 10000))
                    sV = Space(16 - Len(sU.TrimStart("-"c)))
                    sV = sV.Replace(" ", "0")
                    sV = If(sU.StartsWith("-"), "-", "+") & sV & sU.TrimStart("-"c)
                    ' One GSI line per filled row: word 11 with row number and name, 71 with the
                    ' code, then 81, 82 and 83.
                    PrintLine(1, "*11" & STT & "+" & TEN & " 71....+" & MA & " 81..16" & TD & " 82..16" & sE & " 83..16" & sV)
                Next i
                FileClose(1)
            Case 4 'XLS Excel File
                ' The template Form.xls from the program folder overwrites the chosen file, which
                ' is then filled through Excel automation.
                diachi = My.Application.Info.DirectoryPath & "\Form.xls"
                tenxls = dlgCommonDialogSave.FileName
                System.IO.File.Copy(diachi, tenxls, True)
                ' The caller's culture is kept in strCulture, en-US is set for the Excel calls,
                ' and the kept culture is restored after Quit.
                Dim strCulture As System.Globalization.CultureInfo : strCulture = System.Threading.Thread.CurrentThread.CurrentCulture()
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                Dim ExcelApp As Object : ExcelApp = CreateObject("Excel.Application")
                Dim ExcelBooks As Object : ExcelBooks = ExcelApp.Workbooks.Open(tenxls)
                Dim oSheet As Object : oSheet = ExcelBooks.Worksheets(1)
                ProgressBar1.Visible = True
                ProgressBar1.Minimum = 0
                ProgressBar1.Maximum = Grid.RowCount + 1
                ' Grid row i - 1 goes to sheet row i + 1, leaving sheet row 1 as it is in the
                ' template. The loop includes the last grid row even when it is blank, and
                ' DoEvents runs every 1000 rows.
                For i = 1 To Grid.RowCount
                    ProgressBar1.Value = i
                    If i Mod 1000 = 0 Then
                        System.Windows.Forms.Application.DoEvents()
                    End If
                    Set_Range_Value(oSheet, "A", i + 1, Grid.Rows(i - 1).Cells(id(0).id).Value)
                    Set_Range_Value(oSheet, "B", i + 1, Grid.Rows(i - 1).Cells(id(1).id).Value)
                    Set_Range_Value(oSheet, "C", i + 1, Grid.Rows(i - 1).Cells(id(2).id).Value)
                    Set_Range_Value(oSheet, "D", i + 1, Grid.Rows(i - 1).Cells(id(3).id).Value)
                    If Grid.Rows(i - 1).Cells(id(4).id).Value <> Nothing Then
                        Set_Range_Value(oSheet, "E", i + 1, Grid.Rows(i - 1).Cells(id(4).id).Value)
                    End If
                Next i
                ProgressBar1.Visible = False
                ExcelBooks.Save()
                ExcelBooks.Close()
                ExcelApp.Quit()
                System.Threading.Thread.CurrentThread.CurrentCulture = strCulture
            Case Else
                ' Both text formats write every grid row, blank ones included, with the code as a
                ' fifth value only when its cell is filled.
                FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Output)
                If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : Exit Sub
                For i = 0 To Grid.RowCount - 1
                    If Grid.Rows(i).Cells(id(4).id).Value <> Nothing Then
                        PrintLine(1, Grid.Rows(i).Cells(id(0).id).Value, Grid.Rows(i).Cells(id(1).id).Value, Grid.Rows(i).Cells(id(2).id).Value, Grid.Rows(i).Cells(id(3).id).Value, Grid.Rows(i).Cells(id(4).id).Value)
                    Else
                        PrintLine(1, Grid.Rows(i).Cells(id(0).id).Value, Grid.Rows(i).Cells(id(1).id).Value, Grid.Rows(i).Cells(id(2).id).Value, Grid.Rows(i).Cells(id(3).id).Value)
                    End If
                Next i
                FileClose(1)
        End Select
    End Sub

    ''' <summary>
    ''' Opens help.chm from the program folder with hh.exe.
    ''' </summary>
    Private Sub mnuHelp_Click(sender As System.Object, e As System.EventArgs) Handles mnuHelp.Click
        Dim Filess As String
        Filess = My.Application.Info.DirectoryPath & "\help.chm"
        Process.Start("hh.exe", Filess)
    End Sub

    ''' <summary>
    ''' Reads the whole file into one string, then cuts it into point records. Each trimmed line
    ''' loses its first character and its last five, the x, y and z markers become spaces, the first
    ''' two characters are dropped, and records are split at '_+'. Coordinates are stored in
    ''' thousandths: '1234567' becomes '1234.567'.
    ''' </summary>
    Private Sub mnuTopconXYZCoord_Click(sender As System.Object, e As System.EventArgs) Handles mnuTopconXYZCoord.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Topcon (x+00.._ y+00.. _z+00..)|*.txt|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        If dlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            Dim s As String : s = ""
            While Not EOF(1)
                dong = LineInput(1)
                dong = Trim(dong)
                ' Mid(dong, 2, Len − 6) keeps characters 2 to Len − 5: a 20-character line keeps
                ' 14 characters, positions 2 to 15.
                dong = Mid(dong, 2, Len(dong) - 6)
                s = s & dong
            End While
            FileClose(1)
            s = Replace(s, "_ x", " ")
            s = Replace(s, "_ y", " ")
            s = Replace(s, "_ z", " ")
            s = Trim(s)
            s = Mid(s, 3, Len(s))
            Dim s1() As String
            s1 = Split(s, "_+")
            ProgressBar1.Visible = True
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = UBound(s1) + 1
            ' RowCount is one more than the number of records, leaving a blank last row.
            Grid.RowCount = UBound(s1) + 2
            SortIndex()
            For i = 0 To UBound(s1)
                If i Mod 4000 = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                End If
                ProgressBar1.Value = i
                TachXau(s1(i))
                Grid.Rows(i).HeaderCell.Value = CStr(i + 1)
                Grid.Rows(i).Cells(id(0).id).Value = MangXau(0)
                Grid.Rows(i).Cells(id(1).id).Value = Format(Val(MangXau(1)) / 1000, "0.000")
                Grid.Rows(i).Cells(id(2).id).Value = Format(Val(MangXau(2)) / 1000, "0.000")
                Grid.Rows(i).Cells(id(3).id).Value = Format(Val(MangXau(3)) / 1000, "0.000")
                ' This format carries no code, so the code cell is cleared.
                Grid.Rows(i).Cells(id(4).id).Value = Nothing
            Next i
            ProgressBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Joins the lines the same way as the coordinate import, but keeps only the data after the
    ''' first '_+' and picks the field layout from a marker.
    ''' </summary>
    Private Sub mnuTopconXYZMean_Click(sender As System.Object, e As System.EventArgs) Handles mnuTopconXYZMeanGTS.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Topcon XYZ Mean|*.txt|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        SortIndex()
        If dlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            Dim s As String : s = ""
            While Not EOF(1)
                dong = LineInput(1)
                dong = Trim(dong)
                dong = Mid(dong, 2, Len(dong) - 6)
                s = s & dong
            End While
            FileClose(1)
            i = InStr(1, s, "_+", CompareMethod.Text)
            s = Mid(s, i + 2, Len(s))
            Dim c As Integer
            ' The search starts at i, the position of '_+' in the untrimmed string. When several
            ' markers occur the last test wins, so '_ /' outranks '_ W' and '_ W' outranks '_ U';
            ' with none, c stays 0 and only row numbers are written.
            If InStr(i, s, "_ U", CompareMethod.Text) <> 0 Then c = 1
            If InStr(i, s, "_ W", CompareMethod.Text) <> 0 Then c = 2
            If InStr(i, s, "_ /", CompareMethod.Text) <> 0 Then c = 3
            s = Replace(s, "_ U", "")
            s = Replace(s, "_ W", "")
            s = Replace(s, "_ /", "")
            ' This removes every letter 'm', in names and codes as well as in units.
            s = Replace(s, "m", "")
            s = Replace(s, "*", " ")
            'PttHNo-4_,PttViid
            s = Replace(s, "_,", " ")
            ' A space before each sign keeps signed numbers as separate fields for the split on
            ' spaces.
            s = Replace(s, "+", " +")
            s = Replace(s, "-", " -")
            Dim s1() As String
            s1 = Split(s, "_ +")
            ProgressBar1.Visible = True
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = UBound(s1) + 1
            Grid.RowCount = UBound(s1) + 2
            For i = 0 To UBound(s1)
                If i Mod 4000 = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                End If
                ProgressBar1.Value = i
                TachXau(s1(i))
                ' MangXau is reassigned here by a plain split on spaces, replacing the result of
                ' TachXau.
                MangXau = Split(s1(i), " ")
                Grid.Rows(i).HeaderCell.Value = CStr(i + 1)
                ' Layouts: c = 1 reads fields 1 to 3 in thousandths with the code in field 5; c =
                ' 2 reads fields 3 to 5 in ten-thousandths with the code in field 9; c = 3 reads
                ' fields 1 to 3 in ten-thousandths with the code in field 5. Example: '12345678'
                ' becomes '1234.568' under c = 2 and '12345.678' under c = 1.
                If c = 1 Then
                    Grid.Rows(i).Cells(id(0).id).Value = MangXau(0)
                    Grid.Rows(i).Cells(id(1).id).Value = Format(Val(MangXau(1)) / 1000, "0.000")
                    Grid.Rows(i).Cells(id(2).id).Value = Format(Val(MangXau(2)) / 1000, "0.000")
                    Grid.Rows(i).Cells(id(3).id).Value = Format(Val(MangXau(3)) / 1000, "0.000")
                    Grid.Rows(i).Cells(id(4).id).Value = MangXau(5)
                End If
                If c = 2 Then
                    Grid.Rows(i).Cells(id(0).id).Value = MangXau(0)
                    Grid.Rows(i).Cells(id(1).id).Value = Format(Val(MangXau(3)) / 10000, "0.000")
                    Grid.Rows(i).Cells(id(2).id).Value = Format(Val(MangXau(4)) / 10000, "0.000")
                    Grid.Rows(i).Cells(id(3).id).Value = Format(Val(MangXau(5)) / 10000, "0.000")
                    Grid.Rows(i).Cells(id(4).id).Value = MangXau(9)
                End If
                If c = 3 Then
                    Grid.Rows(i).Cells(id(0).id).Value = MangXau(0)
                    Grid.Rows(i).Cells(id(1).id).Value = Format(Val(MangXau(1)) / 10000, "0.000")
                    Grid.Rows(i).Cells(id(2).id).Value = Format(Val(MangXau(2)) / 10000, "0.000")
                    Grid.Rows(i).Cells(id(3).id).Value = Format(Val(MangXau(3)) / 10000, "0.000")
                    Grid.Rows(i).Cells(id(4).id).Value = MangXau(5)
                End If
            Next i
            ProgressBar1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Reads comma-separated records after removing tabs and quotes. A record whose last field is
    ''' 'MEAS;' or 'FIX;' and whose fields 2, 3 and 4 are not blank becomes a row; reading stops at
    ''' a last field of 'END THEMINFO'.
    ''' </summary>
    Private Sub mnuLeicaIDX_Click(sender As System.Object, e As System.EventArgs) Handles mnuLeicaIDX.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Leica (idx)|*.idx|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        SortIndex()
        If dlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            Dim string_array() As String
            i = 0
            Do Until EOF(1)
                dong = LineInput(1)
                dong = dong.Replace(vbTab, "")
                dong = dong.Replace("""", "")
                string_array = Split(dong, ",")
                If string_array(UBound(string_array)) = "MEAS;" Or string_array(UBound(string_array)) = "FIX;" Then
                    If Trim(string_array(2)) <> "" And Trim(string_array(3)) <> "" And Trim(string_array(4)) <> "" Then
                        i = i + 1
                        ' RowCount grows by one row per record and stays one above the rows
                        ' filled.
                        Grid.RowCount = i + 1
                        Grid.Rows(i - 1).HeaderCell.Value = CStr(i)
                        If i Mod 2000 = 0 Then
                            System.Windows.Forms.Application.DoEvents()
                        End If
                        ' Field 1 is the name, field 3 goes to X and field 2 to Y, field 4 is Z
                        ' and field 5 the code. Example: fields 2, 3, 4 = 500.1, 200.2, 10.3 give
                        ' X = 200.200, Y = 500.100, Z = 10.300.
                        Grid.Rows(i - 1).Cells(id(0).id).Value = string_array(1)
                        Grid.Rows(i - 1).Cells(id(1).id).Value = Format(Val(string_array(3)), "0.000")
                        Grid.Rows(i - 1).Cells(id(2).id).Value = Format(Val(string_array(2)), "0.000")
                        Grid.Rows(i - 1).Cells(id(3).id).Value = Format(Val(string_array(4)), "0.000")
                        Grid.Rows(i - 1).Cells(id(4).id).Value = string_array(5)
                    End If
                ElseIf string_array(UBound(string_array)) = "END THEMINFO" Then
                    Exit Do
                End If
            Loop
            FileClose(1)
        End If
    End Sub
    ''' <summary>
    ''' Only lines starting with '08TP' or '02TP' become rows. Characters 5 to 20 hold the name, and
    ''' the rest from character 21 goes to TachXau; the first three MangXau entries are then written
    ''' unconverted to X, Y and Z.
    ''' </summary>
    Private Sub mnuSokkiaXYZ_Click(sender As System.Object, e As System.EventArgs) Handles mnuSokkiaXYZ.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Sokkia (08TP)|*.txt|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        SortIndex()
        If dlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            i = 0
            Dim s, stam As String
            Do Until EOF(1)
                dong = LineInput(1)
                If gLeft(dong, 4) = "08TP" Or gLeft(dong, 4) = "02TP" Then
                    s = Trim(Mid(dong, 5, 16))
                    stam = Mid(dong, 21, Len(dong))
                    TachXau(stam)
                    i = i + 1
                    Grid.RowCount = i + 1
                    Grid.Rows(i - 1).HeaderCell.Value = CStr(i)
                    If i Mod 2000 = 0 Then
                        System.Windows.Forms.Application.DoEvents()
                    End If
                    Grid.Rows(i - 1).Cells(id(0).id).Value = s
                    Grid.Rows(i - 1).Cells(id(1).id).Value = MangXau(0)
                    Grid.Rows(i - 1).Cells(id(2).id).Value = MangXau(1)
                    Grid.Rows(i - 1).Cells(id(3).id).Value = MangXau(2)
                    If UBound(MangXau) >= 3 Then Grid.Rows(i - 1).Cells(id(4).id).Value = MangXau(3) Else Grid.Rows(i - 1).Cells(id(4).id).Value = Nothing
                    ' These write the code column again after the id(4) write: 08TP records keep
                    ' field 3, and 02TP records take field 4 (none when the line has no field 4).
                    If gLeft(dong, 4) = "08TP" Then Grid.Rows(i - 1).Cells(id(4).id).Value = MangXau(3)
                    If gLeft(dong, 4) = "02TP" Then Grid.Rows(i - 1).Cells(id(4).id).Value = If(UBound(MangXau) >= 4, MangXau(4), Nothing)
                End If
            Loop
            FileClose(1)
        End If
    End Sub
    ''' <summary>
    ''' Reads one point per line as name, X, Y, Z and an optional code.
    ''' </summary>
    Private Sub mnuCoordStandard_Click(sender As System.Object, e As System.EventArgs) Handles mnuCoordStandard.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tệp tọa độ PXYZC (xyz)|*.xyz|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 2
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        SortIndex()
        If dlgCommonDialogOpen.FileName <> "" Then
            ' The file is read once with ReadAllLines only to size the progress bar, then read
            ' again line by line.
            Dim cac_dong As String() = System.IO.File.ReadAllLines(dlgCommonDialogOpen.FileName)
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            i = 0
            ProgressBar1.Visible = True
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = cac_dong.Length
            Do Until EOF(1)
                dong = LineInput(1)
                ' Reading stops at the first blank line; any lines after it are ignored.
                If Trim(dong) = "" Then Exit Do
                TachXau(dong)
                i = i + 1
                Grid.RowCount = i + 1
                Grid.Rows(i - 1).HeaderCell.Value = CStr(i)
                ProgressBar1.Value = i
                If i Mod 2000 = 0 Then
                    System.Windows.Forms.Application.DoEvents()
                End If
                Grid.Rows(i - 1).Cells(id(0).id).Value = MangXau(0)
                Grid.Rows(i - 1).Cells(id(1).id).Value = MangXau(1)
                Grid.Rows(i - 1).Cells(id(2).id).Value = MangXau(2)
                Grid.Rows(i - 1).Cells(id(3).id).Value = MangXau(3)
                ' The code column is filled only when a line has exactly five fields, and emptied otherwise.
                If UBound(MangXau) = 4 Then Grid.Rows(i - 1).Cells(id(4).id).Value = MangXau(4) Else Grid.Rows(i - 1).Cells(id(4).id).Value = Nothing
            Loop
            ProgressBar1.Visible = False
            FileClose(1)
        End If
    End Sub

    Private Sub mnuViewPoint_Click(sender As System.Object, e As System.EventArgs) Handles mnuViewPoint.Click
        cmdRaidiem_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Fills the Excel template like the XLS case of mnuSave_Click, but writes to a fixed path and
    ''' opens the result when done.
    ''' </summary>
    Private Sub ExportExcel_Click(sender As System.Object, e As System.EventArgs) Handles ExportExcel.Click
        On Error Resume Next

        SortIndex()
        Dim diachi, tenxls As String
        diachi = My.Application.Info.DirectoryPath & "\Form.xls"
        ' Always overwrites Documents\CalviMex\Excel.xls, then opens it with the program
        ' registered for .xls. The CalviMex folder must already exist, since File.Copy does not
        ' create folders.
        tenxls = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\Excel.xls"
        System.IO.File.Copy(diachi, tenxls, True)
        ' The caller's culture is saved, en-US is set for the Excel calls, and the saved culture
        ' is restored after Quit.
        Dim strCulture As System.Globalization.CultureInfo : strCulture = System.Threading.Thread.CurrentThread.CurrentCulture()
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Dim ExcelApp As Object
        ExcelApp = CreateObject("Excel.Application")
        Dim ExcelBooks As Object
        ExcelBooks = ExcelApp.Workbooks.Open(tenxls)
        Dim oSheet As Object
        oSheet = ExcelBooks.Worksheets(1)
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = Grid.RowCount + 1
        For i = 1 To Grid.RowCount
            ProgressBar1.Value = i
            If i Mod 1000 = 0 Then
                System.Windows.Forms.Application.DoEvents()
            End If
            Set_Range_Value(oSheet, "A", i + 1, Grid.Rows(i - 1).Cells(id(0).id).Value)
            Set_Range_Value(oSheet, "B", i + 1, Grid.Rows(i - 1).Cells(id(1).id).Value)
            Set_Range_Value(oSheet, "C", i + 1, Grid.Rows(i - 1).Cells(id(2).id).Value)
            Set_Range_Value(oSheet, "D", i + 1, Grid.Rows(i - 1).Cells(id(3).id).Value)
            If Grid.Rows(i - 1).Cells(id(4).id).Value <> Nothing Then
                Set_Range_Value(oSheet, "E", i + 1, Grid.Rows(i - 1).Cells(id(4).id).Value)
            End If
        Next i
        ProgressBar1.Visible = False
        ExcelBooks.Save()
        ExcelBooks.Close()
        ExcelApp.Quit()
        System.Threading.Thread.CurrentThread.CurrentCulture = strCulture
        'Mo file
        Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\Excel.xls")
    End Sub

    ''' <summary>
    ''' Reads a station file in which each STN, BS or SS line is followed by one coordinate line.
    ''' The header line gives the name in field 1 and the code in field 3; the next line gives Y in
    ''' field 1, X in field 2 and Z in field 3.
    ''' </summary>
    Public Sub OpenFileTOP(FileName As String)
        On Error Resume Next
        FileOpen(1, FileName, OpenMode.Input)
        ' The file joins the recent list before it is read, so it is listed even when reading
        ' fails.
        mruList.AddItem(FileName)
        Dim dem As Integer = 0
        SortIndex()
        Do Until EOF(1)
            dong = LineInput(1)
            TachXau(dong)
            If MangXau(0) = "STN" Then
                dem = dem + 1
                Grid.RowCount = dem + 1
                Grid.Rows(dem - 1).HeaderCell.Value = CStr(dem)
                Grid.Rows(dem - 1).Cells(id(0).id).Value = MangXau(1)
                If UBound(MangXau) >= 3 Then
                    Grid.Rows(dem - 1).Cells(id(4).id).Value = MangXau(3)
                Else
                    Grid.Rows(dem - 1).Cells(id(4).id).Value = Nothing
                End If
                ' The following line is always read as the coordinates, whatever it holds.
                dong = LineInput(1)
                TachXau(dong)
                Grid.Rows(dem - 1).Cells(id(1).id).Value = MangXau(2)
                Grid.Rows(dem - 1).Cells(id(2).id).Value = MangXau(1)
                Grid.Rows(dem - 1).Cells(id(3).id).Value = MangXau(3)
            End If
            If MangXau(0) = "BS" Then
                dem = dem + 1
                Grid.RowCount = dem + 1
                Grid.Rows(dem - 1).HeaderCell.Value = CStr(dem)
                ' BS and SS rows write the name to physical column 0, and SS rows also write X, Y
                ' and Z to physical columns 1 to 3; these match the id() columns only while the
                ' columns are in their original order.
                Grid.Rows(dem - 1).Cells(0).Value = MangXau(1)
                If UBound(MangXau) >= 3 Then
                    Grid.Rows(dem - 1).Cells(id(4).id).Value = MangXau(3)
                Else
                    Grid.Rows(dem - 1).Cells(id(4).id).Value = Nothing
                End If
                dong = LineInput(1)
                TachXau(dong)
                Grid.Rows(dem - 1).Cells(id(1).id).Value = MangXau(2)
                Grid.Rows(dem - 1).Cells(id(2).id).Value = MangXau(1)
                Grid.Rows(dem - 1).Cells(id(3).id).Value = MangXau(3)
            End If
            If MangXau(0) = "SS" Then
                dem = dem + 1
                Grid.RowCount = dem + 1
                Grid.Rows(dem - 1).HeaderCell.Value = CStr(dem)
                Grid.Rows(dem - 1).Cells(0).Value = MangXau(1)
                If UBound(MangXau) >= 3 Then
                    Grid.Rows(dem - 1).Cells(id(4).id).Value = MangXau(3)
                Else
                    Grid.Rows(dem - 1).Cells(id(4).id).Value = Nothing
                End If
                dong = LineInput(1)
                TachXau(dong)
                Grid.Rows(dem - 1).Cells(1).Value = MangXau(2)
                Grid.Rows(dem - 1).Cells(2).Value = MangXau(1)
                Grid.Rows(dem - 1).Cells(3).Value = MangXau(3)
            End If
        Loop
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Errors while reading are absorbed by the On Error Resume Next in OpenFileTOP.
    ''' </summary>
    Private Sub mnuTopconXYZMeanSSS_Click(sender As System.Object, e As System.EventArgs) Handles mnuTopconXYZMeanSSS.Click
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo máy toàn đạc Topcon XYZ Mean SSS"
            .Filter = "Tệp số liệu (*.SSS)|*.SSS|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 2
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        If dlgCommonDialogOpen.FileName <> "" Then
            OpenFileTOP(dlgCommonDialogOpen.FileName)
        End If
    End Sub
    ''' <summary>
    ''' Relabels a column by its new display position, so the header always names the field
    ''' SortIndex will read from there. Example: column 3 dragged to position 0 is titled ' Tên
    ''' điểm' and left-aligned. Cell values do not move, so the data under the new label is what the
    ''' drawing and the exports use for that field.
    ''' </summary>
    Private Sub Grid_ColumnDisplayIndexChanged(sender As System.Object, e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Grid.ColumnDisplayIndexChanged
        Select Case e.Column.Index
            Case 0
                Select Case e.Column.DisplayIndex
                    Case 0
                        Grid.Columns(0).HeaderText = " Tên điểm"
                        Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case 1
                        Grid.Columns(0).HeaderText = " Tọa độ X(m)"
                        Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 2
                        Grid.Columns(0).HeaderText = " Tọa độ Y(m)"
                        Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 3
                        Grid.Columns(0).HeaderText = " Tọa độ Z(m)"
                        Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 4
                        Grid.Columns(0).HeaderText = "Mã điểm"
                        Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End Select
            Case 1
                Select Case e.Column.DisplayIndex
                    Case 0
                        Grid.Columns(1).HeaderText = " Tên điểm"
                        Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case 1
                        Grid.Columns(1).HeaderText = " Tọa độ X(m)"
                        Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 2
                        Grid.Columns(1).HeaderText = " Tọa độ Y(m)"
                        Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 3
                        Grid.Columns(1).HeaderText = " Tọa độ Z(m)"
                        Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 4
                        Grid.Columns(1).HeaderText = "Mã điểm"
                        Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End Select
            Case 2
                Select Case e.Column.DisplayIndex
                    Case 0
                        Grid.Columns(2).HeaderText = " Tên điểm"
                        Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case 1
                        Grid.Columns(2).HeaderText = " Tọa độ X(m)"
                        Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 2
                        Grid.Columns(2).HeaderText = " Tọa độ Y(m)"
                        Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 3
                        Grid.Columns(2).HeaderText = " Tọa độ Z(m)"
                        Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 4
                        Grid.Columns(2).HeaderText = "Mã điểm"
                        Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End Select
            Case 3
                Select Case e.Column.DisplayIndex
                    Case 0
                        Grid.Columns(3).HeaderText = " Tên điểm"
                        Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case 1
                        Grid.Columns(3).HeaderText = " Tọa độ X(m)"
                        Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 2
                        Grid.Columns(3).HeaderText = " Tọa độ Y(m)"
                        Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 3
                        Grid.Columns(3).HeaderText = " Tọa độ Z(m)"
                        Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 4
                        Grid.Columns(3).HeaderText = "Mã điểm"
                        Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End Select
            Case 4
                Select Case e.Column.DisplayIndex
                    Case 0
                        Grid.Columns(4).HeaderText = " Tên điểm"
                        Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case 1
                        Grid.Columns(4).HeaderText = " Tọa độ X(m)"
                        Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 2
                        Grid.Columns(4).HeaderText = " Tọa độ Y(m)"
                        Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 3
                        Grid.Columns(4).HeaderText = " Tọa độ Z(m)"
                        Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 4
                        Grid.Columns(4).HeaderText = "Mã điểm"
                        Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End Select
        End Select
    End Sub
End Class
