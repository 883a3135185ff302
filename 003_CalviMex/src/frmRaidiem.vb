' Holds survey points in a five-column grid of name, X, Y, Z and code. It fills the grid from
' several instrument and text formats, writes it back out as text, GSI words, DXF or a copy of an
' Excel template, and draws it into frmDrawing's CAD control. Every reader, writer and the drawing
' run first call SortIndex, and then address cells through id(0)..id(4) by display position rather
' than by fixed column index, so a dragged column changes which data is read as name, X, Y, Z or
' code. The loop counters i and j are class fields that most methods reuse, and file number 1 is
' shared by every text reader and writer. Grid Y is passed first and grid X second to every
' drawing call and to the DXF 10/20 pairs.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Globalization.CultureInfo
Imports System.Threading
Imports System.Threading.Thread

Friend Class frmRaidiem
    ''' <summary>
    ''' Recent-file menu: Load builds it on RecentToolStripMenuItem and reads its list, FormClosing
    ''' writes the list back, and OpenFileTOP adds each file it manages to open.
    ''' </summary>
    Public WithEvents mruList As CMRmedia.MRUMenu
    '-------------Kiểu diểm dữ liệu
    Private i, j, hf, ndiem As Integer
    ''' <summary>
    ''' Points read from the grid for drawing. Entries 1..ndiem are used and entry 0 stays empty.
    ''' The array is re-created on each drawing run, so H and ma start blank for rows that lack
    ''' them.
    ''' </summary>
    Private diem() As Point
    ''' <summary>
    ''' Ten is the point name, X and Y the grid coordinates, H the elevation and ma the point code
    ''' that selects a symbol and drives auto-connect.
    ''' </summary>
    Private Structure Point
        Dim Ten As String
        Dim X As Double
        Dim Y As Double
        Dim H As Double
        Dim ma As String
    End Structure
    Dim TextTen, TextX, TextY, TextZ, TextMa As String
    ''' <summary>
    ''' Column lookup filled by SortIndex. After sorting, id(k).id is the grid column index of the
    ''' column shown in position k, so id(0) is read as name, id(1) as X, id(2) as Y, id(3) as Z and
    ''' id(4) as code.
    ''' </summary>
    Dim id() As Index
    ''' <summary>
    ''' id holds a column's Index and did its DisplayIndex. did is the sort key.
    ''' </summary>
    Private Structure Index
        Dim id As Integer
        Dim did As Integer
    End Structure
    ''' <summary>
    ''' The recent-file list holds at most five entries and is kept in
    ''' Documents\CalviMex\Raidiem.xml.
    ''' </summary>
    Private Sub frmRaidiem_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        mruList = New CMRmedia.MRUMenu(Me.RecentToolStripMenuItem, Me)
        mruList.FileName = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\Raidiem.xml"
        ' load recently opened files
        mruList.MaxItems = 5
        mruList.Load()
        ' These headers and alignments follow position order. Grid_ColumnDisplayIndexChanged
        ' relabels a column whenever it is moved.
        Grid.Clear()
        Grid.Columns(0).HeaderText = " Tên điểm"
        Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Grid.Columns(1).HeaderText = " Tọa độ X(m)"
        Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Grid.Columns(2).HeaderText = " Tọa độ Y(m)"
        Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Grid.Columns(3).HeaderText = " Tọa độ Z(m)"
        Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Grid.Columns(4).HeaderText = "Mã điểm"
        Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Defaults for the elevation format and the name, code and elevation placements. Each
        ' placement text must match one of the Select Case entries in cmdRaidiem_Click to pick
        ' that alignment code.
        cbHformat.Text = "0.00"
        cboTendiem.Text = "Dưới+Trái"
        cboMadiem.Text = "Trên+Phải"
        cboDocao.Text = "Trên+Trái"
    End Sub

    Private Sub frmRaidiem_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The grid stretches with the form but always leaves 220 pixels of width and 98 of height
        ' free.
        Grid.Width = Me.Width - 220
        Grid.Height = Me.Height - 98
    End Sub
    ''' <summary>
    ''' Counts the rows from the top that have a name, X and Y, and stops at the first row missing
    ''' any of them. Drawing uses only these ndiem rows, so points after a gap are not drawn. The
    ''' check reads raw columns 0-2, not the id mapping. Each test is a late-bound comparison with
    ''' Nothing, so a cell holding an empty string also counts as missing. Example: rows full, full,
    ''' name only, full give ndiem = 2.
    ''' </summary>
    Private Sub Soluong()
        ndiem = 0
        For i = 0 To (Grid.RowCount - 1)
            If Grid.Rows(i).Cells(0).Value <> Nothing And _
            Grid.Rows(i).Cells(1).Value <> Nothing And _
            Grid.Rows(i).Cells(2).Value <> Nothing Then
                ndiem = ndiem + 1
            Else : Exit For
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Fills id from the grid columns and sorts them by ascending DisplayIndex. It must run
    ''' before any id(k) lookup, and again whenever the user may have reordered columns.
    ''' </summary>
    Private Sub SortIndex()
        '---------------------Sắp xếp đúng padiaX,PageDisplayIndex
        ReDim id(Grid.ColumnCount)
        ' Copies each column's Index and DisplayIndex before sorting by display position.
        For i = 0 To (Grid.ColumnCount - 1)
            id(i).id = Grid.Columns(i).Index
            id(i).did = Grid.Columns(i).DisplayIndex
        Next i
        Dim tam As Index
        ' Exchange sort on did: for each slot i, any later entry with a smaller display position
        ' is swapped in, so slot i ends with the smallest remaining one. Example: if columns 0 and
        ' 1 are dragged so their DisplayIndex values become 1 and 0, id(0).id becomes 1 and
        ' id(1).id becomes 0, and column 1 is then read as the name.
        For i = 0 To (Grid.ColumnCount - 2)
            For j = (i + 1) To (Grid.ColumnCount - 1)
                If id(i).did > id(j).did Then
                    tam = id(i)
                    id(i) = id(j)
                    id(j) = tam
                End If
            Next j
        Next i
    End Sub
    Private Sub frmRaidiem_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Saves the recent-file list before the form is disposed.
        mruList.Save()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Builds the drawing in a fixed order. Text style and blocks come first, then symbols by code
    ''' on CHUGIAI, then the optional name, code, elevation and point layers, then auto-connect
    ''' polylines, and finally the drawing is shown. Under On Error Resume Next a failing statement
    ''' is skipped and the run goes on, so one bad cell or call leaves that piece out without
    ''' stopping the drawing.
    ''' </summary>
    Private Sub cmdRaidiem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRaidiem.Click
        On Error Resume Next
        ' Sized by the row count, which bounds ndiem, so diem(1..ndiem) always fits.
        ReDim diem(Grid.RowCount)
        ' Shows the drawing form if hidden. Every later drawing call goes to its Draw control.
        If Not frmDrawing.Visible Then
            frmDrawing.Show()
        End If

        ' Must run before cells are read through id below.
        Call SortIndex()
        '---------------------Tạo kép
        hf = 0

        ' Scans the existing text styles for one named VnArial. Only when none is found does
        ' AddTStyle create it from .VnArial.vcf, so repeated runs reuse one style. The handle in
        ' hf is made current for the symbol labels.
        Dim font As Integer = frmDrawing.Draw.GetFirstTStyle
        While font <> 0
            If frmDrawing.Draw.TStyleGetName(font) = "VnArial" Then
                hf = font
                Exit While
            End If
            font = frmDrawing.Draw.GetNextTStyle(font)
        End While
        If hf = 0 Then hf = frmDrawing.Draw.AddTStyle("VnArial", ".VnArial.vcf")
        frmDrawing.Draw.SetCurTStyle(hf)

        'Nạp trước CacBlock
        Dim TenBlock() As String
        Dim idBlock As Integer
        ' Adds the blocks from Block.dwg in the program folder so codes can be matched to block
        ' names. The names are collected again after the layer is added, and that second, trimmed
        ' list is the one matched against point codes.
        frmDrawing.Draw.AddBlockFile(My.Application.Info.DirectoryPath & "\Block.dwg")
        ReDim TenBlock(frmDrawing.Draw.CountBlocks)
        idBlock = frmDrawing.Draw.GetFirstBlock
        i = 0
        Do While idBlock <> 0
            TenBlock(i) = frmDrawing.Draw.BlockGetName(idBlock)
            i = i + 1
            idBlock = frmDrawing.Draw.GetNextBlock(idBlock)
        Loop
        '--------------Khoá form và bắt đầu hiện tiến độ
        frmDrawing.WindowState = FormWindowState.Minimized
        lbTiendo.Visible = True
        lbTiendo.Text = "Đang đọc dữ liệu"
        ' Soluong must run before the progress range and the point loop, which both use ndiem.
        Call Soluong()
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = ndiem

        Dim Idtext As Integer
        Dim chieucaochu, tylercao, height As Double
        ' kieuca serves first as the block-search counter and later as the alignment code for the
        ' label layers.
        Dim kieur, kieuca, idFont As Integer
        Dim ma, MaLinh, donly As String
        ' MaLinh is the elevation format from cbHformat (default 0.00). tylercao is the text width
        ' factor and chieucaochu the text height; both are read with Val, so non-numeric text
        ' gives 0. chieucaochu also scales every symbol below.
        MaLinh = cbHformat.Text
        tylercao = Val(txtWidth.Text)
        chieucaochu = Val(txtHeight.Text)

        '-----------------------Chu nhieu
        frmDrawing.Draw.AddLayer("CHUGIAI", 7, 1, 1)
        Dim Idlayer As Integer = mdCadApi3.GetIdLayer("CHUGIAI")
        ' soblock is the block count. TenBlock gets soblock+1 slots and is filled with trimmed
        ' names in the control's order, so the last slot stays empty when every block is listed.
        Dim soblock As Integer
        soblock = frmDrawing.Draw.CountBlocks
        ReDim TenBlock(soblock)
        idBlock = frmDrawing.Draw.GetFirstBlock
        i = 0
        Do While idBlock <> 0
            TenBlock(i) = Trim(frmDrawing.Draw.BlockGetName(idBlock))
            idBlock = frmDrawing.Draw.GetNextBlock(idBlock)
            i = i + 1
        Loop

        ' Grid row i-1 becomes point i. Name, X and Y are always read. H is read only when the Z
        ' cell is not blank and otherwise stays 0, and ma is set only when the code cell is not
        ' blank. Val reads numbers with a period as the decimal point and stops at the first
        ' character it cannot parse.
        For i = 1 To ndiem
            ProgressBar1.Value = i
            ' Cells are read by display position through id, unlike Soluong, which checks raw
            ' columns 0-2.
            diem(i).Ten = Trim(Grid.Rows(i - 1).Cells(id(0).id).Value.ToString)
            diem(i).X = Val(Grid.Rows(i - 1).Cells(id(1).id).Value)
            diem(i).Y = Val(Grid.Rows(i - 1).Cells(id(2).id).Value)

            If Grid.Rows(i - 1).Cells(id(3).id).Value <> Nothing Then diem(i).H = Val(Grid.Rows(i - 1).Cells(id(3).id).Value)
            If Grid.Rows(i - 1).Cells(id(4).id).Value <> Nothing Then
                diem(i).ma = Trim(Grid.Rows(i - 1).Cells(id(4).id).Value.ToString)
                ' Built-in symbols are chosen by exact, case-sensitive code. Any other code is
                ' looked up as a block name without regard to case. Points with no code get no
                ' symbol.
                Select Case diem(i).ma
                    Case "MTG"
                        Call frmDrawing.Draw.ClearVertices()
                        ' MTG draws a triangle around the point, with its apex 0.55 text heights
                        ' above in the X direction and its base corners 0.257 below and 0.46 to
                        ' either side. With height 2 the apex is at X+1.1 and the corners are at
                        ' X-0.514, Y±0.92.
                        Call frmDrawing.Draw.AddVertex2(diem(i).Y, diem(i).X + 0.55 * chieucaochu, 0.0#, 0.0#, 1.0#, 1.0#)
                        Call frmDrawing.Draw.AddVertex2(diem(i).Y - 0.46 * chieucaochu, diem(i).X - 0.257 * chieucaochu, 0.0#, 0.0#, 1.0#, 1.0#)
                        Call frmDrawing.Draw.AddVertex2(diem(i).Y + 0.46 * chieucaochu, diem(i).X - 0.257 * chieucaochu, 0.0#, 0.0#, 1.0#, 1.0#)
                        Idtext = frmDrawing.Draw.AddPolyline(0, -1)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)

                        ' Leader length: kieur starts as the name length. If that is shorter than
                        ' the elevation written with 0.000, it becomes the length of the elevation
                        ' written with 0.00, then 1 is taken off. The line runs from one text
                        ' height right of the point for kieur heights. The name (code 1) and
                        ' elevation (code 7) are centred on it, a quarter height above and below.
                        ' Example: name P12, H = 5.2, height 1 gives 3 < 5, kieur = 4 - 1 = 3, a
                        ' line from Y+1 to Y+4, and both texts at Y+2.5.
                        kieur = Len(diem(i).Ten)
                        If kieur < Len(Format(diem(i).H, "0.000")) Then
                            kieur = Len(Format(diem(i).H, "0.00"))
                        End If
                        kieur = kieur - 1
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y + chieucaochu, diem(i).X, 0.0#, diem(i).Y + chieucaochu + kieur * chieucaochu, diem(i).X, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)

                        ' Codes 1 and 7 are the values the placement lists below map from
                        ' Dưới+Giữa and Trên+Giữa.
                        Idtext = frmDrawing.Draw.AddText2(diem(i).Ten, _
                                                            diem(i).Y + chieucaochu + kieur * chieucaochu / 2, _
                                                            diem(i).X + chieucaochu / 4, _
                                                            diem(i).H, 1, chieucaochu, tylercao, 0, 1)

                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddText2(Format(diem(i).H, "0.000"), _
                                                            diem(i).Y + chieucaochu + kieur * chieucaochu / 2, _
                                                            diem(i).X - chieucaochu / 4, _
                                                            diem(i).H, 7, chieucaochu, tylercao, 0, 1)

                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                    Case "DC"
                        ' DC, MCS and MOC draw the same figure. It is a square 0.8 text heights
                        ' wide centred on the point, with four ticks running outward from its
                        ' sides to 0.8 heights from the centre, followed by the same leader and
                        ' labels as MTG.
                        Call frmDrawing.Draw.ClearVertices()
                        Call frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * chieucaochu, diem(i).X - 0.4 * chieucaochu, 0.0#, 0.0#, 1.0#, 1.0#)
                        Call frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * chieucaochu, diem(i).X - 0.4 * chieucaochu, 0.0#, 0.0#, 1.0#, 1.0#)
                        Call frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * chieucaochu, diem(i).X + 0.4 * chieucaochu, 0.0#, 0.0#, 1.0#, 1.0#)
                        Call frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * chieucaochu, diem(i).X + 0.4 * chieucaochu, 0.0#, 0.0#, 1.0#, 1.0#)
                        Idtext = frmDrawing.Draw.AddPolyline(0, -1)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)

                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y + 0.4 * chieucaochu, diem(i).X, 0.0#, diem(i).Y + 0.8 * chieucaochu, diem(i).X, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X + 0.4 * chieucaochu, 0.0#, diem(i).Y, diem(i).X + 0.8 * chieucaochu, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y - 0.4 * chieucaochu, diem(i).X, 0.0#, diem(i).Y - 0.8 * chieucaochu, diem(i).X, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X - 0.4 * chieucaochu, 0.0#, diem(i).Y, diem(i).X - 0.8 * chieucaochu, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)

                        kieur = Len(diem(i).Ten)
                        If kieur < Len(Format(diem(i).H, "0.000")) Then
                            kieur = Len(Format(diem(i).H, "0.00"))
                        End If
                        kieur = kieur - 1
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y + chieucaochu, diem(i).X, 0.0#, diem(i).Y + chieucaochu + kieur * chieucaochu, diem(i).X, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)

                        Idtext = frmDrawing.Draw.AddText2(diem(i).Ten, _
                                                            diem(i).Y + chieucaochu + kieur * chieucaochu / 2, _
                                                            diem(i).X + chieucaochu / 4, _
                                                            diem(i).H, 1, chieucaochu, tylercao, 0, 1)

                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddText2(Format(diem(i).H, "0.000"), _
                                                            diem(i).Y + chieucaochu + kieur * chieucaochu / 2, _
                                                            diem(i).X - chieucaochu / 4, _
                                                            diem(i).H, 7, chieucaochu, tylercao, 0, 1)

                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                    Case "MCS"
                        ' Same geometry and labels as DC; only the code differs.
                        Call frmDrawing.Draw.ClearVertices()
                        Call frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * chieucaochu, diem(i).X - 0.4 * chieucaochu, 0.0#, 0.0#, 1.0#, 1.0#)
                        Call frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * chieucaochu, diem(i).X - 0.4 * chieucaochu, 0.0#, 0.0#, 1.0#, 1.0#)
                        Call frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * chieucaochu, diem(i).X + 0.4 * chieucaochu, 0.0#, 0.0#, 1.0#, 1.0#)
                        Call frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * chieucaochu, diem(i).X + 0.4 * chieucaochu, 0.0#, 0.0#, 1.0#, 1.0#)
                        Idtext = frmDrawing.Draw.AddPolyline(0, -1)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)

                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y + 0.4 * chieucaochu, diem(i).X, 0.0#, diem(i).Y + 0.8 * chieucaochu, diem(i).X, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X + 0.4 * chieucaochu, 0.0#, diem(i).Y, diem(i).X + 0.8 * chieucaochu, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y - 0.4 * chieucaochu, diem(i).X, 0.0#, diem(i).Y - 0.8 * chieucaochu, diem(i).X, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X - 0.4 * chieucaochu, 0.0#, diem(i).Y, diem(i).X - 0.8 * chieucaochu, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)

                        kieur = Len(diem(i).Ten)
                        If kieur < Len(Format(diem(i).H, "0.000")) Then
                            kieur = Len(Format(diem(i).H, "0.00"))
                        End If
                        kieur = kieur - 1
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y + chieucaochu, diem(i).X, 0.0#, diem(i).Y + chieucaochu + kieur * chieucaochu, diem(i).X, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)

                        Idtext = frmDrawing.Draw.AddText2(diem(i).Ten, _
                                                            diem(i).Y + chieucaochu + kieur * chieucaochu / 2, _
                                                            diem(i).X + chieucaochu / 4, _
                                                            diem(i).H, 1, chieucaochu, tylercao, 0, 1)

                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddText2(Format(diem(i).H, "0.000"), _
                                                            diem(i).Y + chieucaochu + kieur * chieucaochu / 2, _
                                                            diem(i).X - chieucaochu / 4, _
                                                            diem(i).H, 7, chieucaochu, tylercao, 0, 1)

                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                    Case "MOC"
                        Call frmDrawing.Draw.ClearVertices()
                        Call frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * chieucaochu, diem(i).X - 0.4 * chieucaochu, 0.0#, 0.0#, 1.0#, 1.0#)
                        Call frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * chieucaochu, diem(i).X - 0.4 * chieucaochu, 0.0#, 0.0#, 1.0#, 1.0#)
                        Call frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * chieucaochu, diem(i).X + 0.4 * chieucaochu, 0.0#, 0.0#, 1.0#, 1.0#)
                        Call frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * chieucaochu, diem(i).X + 0.4 * chieucaochu, 0.0#, 0.0#, 1.0#, 1.0#)
                        Idtext = frmDrawing.Draw.AddPolyline(0, -1)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)

                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y + 0.4 * chieucaochu, diem(i).X, 0.0#, diem(i).Y + 0.8 * chieucaochu, diem(i).X, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X + 0.4 * chieucaochu, 0.0#, diem(i).Y, diem(i).X + 0.8 * chieucaochu, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y - 0.4 * chieucaochu, diem(i).X, 0.0#, diem(i).Y - 0.8 * chieucaochu, diem(i).X, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X - 0.4 * chieucaochu, 0.0#, diem(i).Y, diem(i).X - 0.8 * chieucaochu, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)

                        kieur = Len(diem(i).Ten)
                        If kieur < Len(Format(diem(i).H, "0.000")) Then
                            kieur = Len(Format(diem(i).H, "0.00"))
                        End If
                        kieur = kieur - 1
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y + chieucaochu, diem(i).X, 0.0#, diem(i).Y + chieucaochu + kieur * chieucaochu, diem(i).X, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)

                        Idtext = frmDrawing.Draw.AddText2(diem(i).Ten, _
                                                            diem(i).Y + chieucaochu + kieur * chieucaochu / 2, _
                                                            diem(i).X + chieucaochu / 4, _
                                                            diem(i).H, 1, chieucaochu, tylercao, 0, 1)

                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddText2(Format(diem(i).H, "0.000"), _
                                                            diem(i).Y + chieucaochu + kieur * chieucaochu / 2, _
                                                            diem(i).X - chieucaochu / 4, _
                                                            diem(i).H, 7, chieucaochu, tylercao, 0, 1)

                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                    Case "CP"
                        ' CP uses a circle of radius 0.4 text heights in place of the square, with
                        ' the same four ticks, leader and labels.
                        Idtext = frmDrawing.Draw.AddCircle(diem(i).Y, diem(i).X, 0.0#, 0.4 * chieucaochu)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y + 0.4 * chieucaochu, diem(i).X, 0.0#, diem(i).Y + 0.8 * chieucaochu, diem(i).X, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X + 0.4 * chieucaochu, 0.0#, diem(i).Y, diem(i).X + 0.8 * chieucaochu, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y - 0.4 * chieucaochu, diem(i).X, 0.0#, diem(i).Y - 0.8 * chieucaochu, diem(i).X, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X - 0.4 * chieucaochu, 0.0#, diem(i).Y, diem(i).X - 0.8 * chieucaochu, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)

                        kieur = Len(diem(i).Ten)
                        If kieur < Len(Format(diem(i).H, "0.000")) Then
                            kieur = Len(Format(diem(i).H, "0.00"))
                        End If
                        kieur = kieur - 1
                        Idtext = frmDrawing.Draw.AddLine(diem(i).Y + chieucaochu, diem(i).X, 0.0#, diem(i).Y + chieucaochu + kieur * chieucaochu, diem(i).X, 0.0#)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)

                        Idtext = frmDrawing.Draw.AddText2(diem(i).Ten, _
                                                            diem(i).Y + chieucaochu + kieur * chieucaochu / 2, _
                                                            diem(i).X + chieucaochu / 4, _
                                                            diem(i).H, 1, chieucaochu, tylercao, 0, 1)

                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Idtext = frmDrawing.Draw.AddText2(Format(diem(i).H, "0.000"), _
                                                            diem(i).Y + chieucaochu + kieur * chieucaochu / 2, _
                                                            diem(i).X - chieucaochu / 4, _
                                                            diem(i).H, 7, chieucaochu, tylercao, 0, 1)

                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)

                    Case Else
                        ' Any other code inserts the first block whose name matches it ignoring
                        ' case, at (Y, X, H), passing the text height as well. A code with no
                        ' matching block draws nothing; kieuca is only a counter here.
                        For kieuca = 0 To soblock
                            If UCase(TenBlock(kieuca)) = UCase(diem(i).ma) Then
                                Call mdCadApi3.InsertBlock(TenBlock(kieuca), diem(i).Y, diem(i).X, diem(i).H, chieucaochu, 0)
                                Exit For
                            End If
                        Next kieuca
                End Select
            End If
        Next i
        '-------------------Chữ xử lý Style
        Dim font1 As Integer = 0
        ' Labels on the optional layers use the text style named Chuan. If none exists, font1
        ' stays 0, and 0 is what becomes current.
        font = frmDrawing.Draw.GetFirstTStyle
        While font <> 0
            If frmDrawing.Draw.TStyleGetName(font) = "Chuan" Then
                font1 = font
                Exit While
            End If
            font = frmDrawing.Draw.GetNextTStyle(font)
        End While
        frmDrawing.Draw.SetCurTStyle(font1)

        '-----------------Vẽ chữ tên điểm
        If ChkTendiem.Checked Then

            ' Maps the placement text to the alignment code passed to AddText2. Dưới gives 0-2,
            ' Giữa 3-5 and Trên 6-8, each in the order Trái, Giữa, Phải. Text outside these nine
            ' entries leaves kieuca at whatever value its earlier use left.
            Select Case cboTendiem.Text
                Case "Dưới+Trái"
                    kieuca = 0
                Case "Dưới+Giữa"
                    kieuca = 1
                Case "Dưới+Phải"
                    kieuca = 2
                Case "Giữa+Trái"
                    kieuca = 3
                Case "Giữa+Giữa"
                    kieuca = 4
                Case "Giữa+Phải"
                    kieuca = 5
                Case "Trên+Trái"
                    kieuca = 6
                Case "Trên+Giữa"
                    kieuca = 7
                Case "Trên+Phải"
                    kieuca = 8
            End Select
            frmDrawing.Draw.AddLayer("Tendiem", 7, 1, 1)
            Idlayer = mdCadApi3.GetIdLayer("Tendiem")
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = ndiem
            lbTiendo.Text = "Đang vẽ lớp tên điểm"
            ' DoEvents lets the status label repaint before the loop.
            Application.DoEvents()
            For i = 1 To ndiem
                ProgressBar1.Value = i
                ' Name labels are anchored exactly on the point, unlike the symbol labels beside
                ' the leader.
                Idtext = frmDrawing.Draw.AddText2(diem(i).Ten, _
                                                    diem(i).Y, _
                                                    diem(i).X, _
                                                    diem(i).H, kieuca, chieucaochu, tylercao, 0, 1)

                Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
            Next i
        End If
        '-----------------Vẽ mã điểm
        If ChkMadiem.Checked Then
            Select Case cboMadiem.Text
                Case "Dưới+Trái"
                    kieuca = 0
                Case "Dưới+Giữa"
                    kieuca = 1
                Case "Dưới+Phải"
                    kieuca = 2
                Case "Giữa+Trái"
                    kieuca = 3
                Case "Giữa+Giữa"
                    kieuca = 4
                Case "Giữa+Phải"
                    kieuca = 5
                Case "Trên+Trái"
                    kieuca = 6
                Case "Trên+Giữa"
                    kieuca = 7
                Case "Trên+Phải"
                    kieuca = 8
            End Select
            ' Code labels go to layer Madiem and are written for every counted point, whether or
            ' not it has a code.
            frmDrawing.Draw.AddLayer("Madiem", 5, 1, 1)


            Idlayer = mdCadApi3.GetIdLayer("Madiem")
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = ndiem
            lbTiendo.Text = "Đang vẽ lớp mã điểm"
            Application.DoEvents()
            For i = 1 To ndiem
                ProgressBar1.Value = i
                Idtext = frmDrawing.Draw.AddText2(diem(i).ma, _
                                                    diem(i).Y, _
                                                    diem(i).X, _
                                                    diem(i).H, kieuca, chieucaochu, tylercao, 0, 1)
                Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
            Next i
        End If
        '-----------------Vẽ độ cao: Tách ở dây chấm thì thêm cói .H Kieuca=9
        If ChkDocao.Checked Then
            ' Uses the same nine placements as names, plus two split styles: Dấu chấm (9) and Tách
            ' Z (10).
            Select Case cboDocao.Text
                Case "Dưới+Trái"
                    kieuca = 0
                Case "Dưới+Giữa"
                    kieuca = 1
                Case "Dưới+Phải"
                    kieuca = 2
                Case "Giữa+Trái"
                    kieuca = 3
                Case "Giữa+Giữa"
                    kieuca = 4
                Case "Giữa+Phải"
                    kieuca = 5
                Case "Trên+Trái"
                    kieuca = 6
                Case "Trên+Giữa"
                    kieuca = 7
                Case "Trên+Phải"
                    kieuca = 8
                Case "Dấu chấm"
                    kieuca = 9
                Case "Tách Z"
                    kieuca = 10
            End Select
            frmDrawing.Draw.AddLayer("Docao", 22, 1, 1)
            Idlayer = mdCadApi3.GetIdLayer("Docao")
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = ndiem
            lbTiendo.Text = "Đang vẽ lớp độ cao"
            Application.DoEvents()
            For i = 1 To ndiem
                ProgressBar1.Value = i
                ' Codes 0-8 write the elevation in the cbHformat format at the chosen placement on
                ' the point.
                If kieuca < 9 Then
                    Idtext = frmDrawing.Draw.AddText2(Format(diem(i).H, MaLinh), _
                                                        diem(i).Y, _
                                                        diem(i).X, _
                                                        diem(i).H, kieuca, chieucaochu, tylercao, 0, 1)

                    Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                ElseIf kieuca = 9 Then
                    ' Dấu chấm shifts the text sideways so its period lands near the point,
                    ' treating each character as one text height wide. The text is drawn with code
                    ' 1 at 0.05 below X. The offset is ((length + 1) / 2 - period position)
                    ' heights. Example: 123.45 has length 6 with the period at 4, giving -0.5
                    ' height; 12.35 gives 0. Text with no period gives position 0 and an offset of
                    ' (length + 1) / 2.
                    dong = Trim(Format(diem(i).H, MaLinh))
                    idFont = InStr(dong, ".", CompareMethod.Text)
                    height = ((Len(dong) + 1) / 2 - idFont)
                    height = height * chieucaochu
                    Idtext = frmDrawing.Draw.AddText2(dong, _
                                                        diem(i).Y + height, _
                                                        diem(i).X - 0.05, _
                                                        diem(i).H, 1, chieucaochu, tylercao, 0, 1)

                    Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                Else
                    ' The integer part is drawn with code 2 (Dưới+Phải) and the digits after the
                    ' point with code 3 (Giữa+Trái) at 0.8 of the text height, both anchored on
                    ' the point. For H = 12.345 with "0.00" this gives "12" and "35". The
                    ' integer part is the formatted text before the point, so 12.999 gives "13".
                    dong = Trim(Format(diem(i).H, MaLinh))
                    idFont = InStr(dong, System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, CompareMethod.Text)
                    ' When no separator is found, for example with a format that has no decimals,
                    ' the whole text goes to the integer part and the fractional part is empty.
                    ' This style looks for the culture's decimal separator, while Dấu chấm looks
                    ' for a period.
                    If idFont = 0 Then idFont = Len(dong) + 1
                    donly = Mid(dong, idFont + 1, Len(dong))
                    Idtext = frmDrawing.Draw.AddText2(Mid(dong, 1, idFont - 1), _
                                                        diem(i).Y, _
                                                        diem(i).X, _
                                                        diem(i).H, 2, chieucaochu, tylercao, 0, 1)
                    Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                    Idtext = frmDrawing.Draw.AddText2(donly, _
                                                        diem(i).Y, _
                                                        diem(i).X, _
                                                        diem(i).H, 3, chieucaochu * 0.8, tylercao, 0, 1)
                    Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                End If
            Next i
        End If

        '------------------------Đưa diểm vào Vẽ Layer Điểm nếu có
        If ChkDiem.Checked Then
            ' Point entities at (Y, X, H) go on layer diem, only while ChkDiem is ticked.
            frmDrawing.Draw.AddLayer("diem", 2, 1, 1)
            Idlayer = mdCadApi3.GetIdLayer("diem")
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = ndiem
            lbTiendo.Text = "Đang vẽ lớp điểm"
            Application.DoEvents()

            For i = 1 To ndiem
                ProgressBar1.Value = i
                Idtext = frmDrawing.Draw.AddPoint(diem(i).Y, diem(i).X, diem(i).H)
                Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
            Next i
        End If

        '------------------------------Vẽ nối tự động
        frmDrawing.Draw.AddLayer("Noitudong", 4, 1, 1)
        Idlayer = mdCadApi3.GetIdLayer("Noitudong")
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = ndiem
        Application.DoEvents()

        For i = 1 To ndiem
            ProgressBar1.Value = i

            If gRight(diem(i).ma, 1) = "+" Then
                Call frmDrawing.Draw.ClearVertices()
                Call frmDrawing.Draw.AddVertex2(diem(i).Y, diem(i).X, 0.0#, 0.0#, 1.0#, 1.0#)
                ma = gLeft(diem(i).ma, (Len(diem(i).ma) - 1))
                ' End codes are matched exactly and case-sensitively. base- adds a vertex and
                ' closes the run with flag 0. base+- adds a vertex and uses flag -1, the value the
                ' symbol outlines also pass.
                For j = i + 1 To ndiem
                    If diem(j).ma = ma Then
                        Call frmDrawing.Draw.AddVertex2(diem(j).Y, diem(j).X, 0.0#, 0.0#, 1.0#, 1.0#)
                    End If

                    If diem(j).ma = ma & "-" Then
                        Call frmDrawing.Draw.AddVertex2(diem(j).Y, diem(j).X, 0.0#, 0.0#, 1.0#, 1.0#)
                        Idtext = frmDrawing.Draw.AddPolyline(0, 0)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Exit For
                    End If

                    If diem(j).ma = ma & "+-" Then
                        Call frmDrawing.Draw.AddVertex2(diem(j).Y, diem(j).X, 0.0#, 0.0#, 1.0#, 1.0#)
                        Idtext = frmDrawing.Draw.AddPolyline(0, -1)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Exit For
                    End If

                    ' Reaching the last point, or another start of the same base code, emits the
                    ' polyline gathered so far and stops the scan.
                    If j = ndiem Or diem(j).ma = ma & "+" Then
                        Idtext = frmDrawing.Draw.AddPolyline(0, 0)
                        Call frmDrawing.Draw.EntityPutLayerID(Idtext, Idlayer)
                        Exit For
                    End If

                Next j

            End If

        Next i
        ' Finish: hide the progress controls, bring the drawing forward, minimize this form, then
        ' refresh the drawing and call Execute with 102.
        ProgressBar1.Visible = False
        lbTiendo.Visible = False
        frmDrawing.WindowState = FormWindowState.Maximized
        Me.WindowState = FormWindowState.Minimized

        frmDrawing.Draw.Update()
        frmDrawing.Draw.Execute(102)
    End Sub

    Private Sub cmdThoat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdThoat.Click
        ' Close raises FormClosing, which saves the recent-file list before disposal.
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Writes a bare DXF with only an ENTITIES section of TEXT entities. Each named row gives the
    ''' name on layer Tendiem, the Z text on Docao with colour number 7, and the code on Madiem with
    ''' colour 5 when that cell is not blank. Group codes 10/20/30 and 11/21/31 both hold (Y, X, Z).
    ''' Code 40 is the height from txtHeight, 41 the width factor (0.7 for names, txtWidth
    ''' otherwise), and 72 = 1 centres the text on the second point.
    ''' </summary>
    Private Sub mnuXuattepDXF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error Resume Next
        With dlgCommonDialogSave
            .Title = "Lưu tệp tin *dxf "
            .Filter = "Tệp (*.dxf)|*.dxf"
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        ' Uses file number 1, the number every reader and writer here shares. An open error is
        ' shown and the export stops.
        FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : Exit Sub
        PrintLine(1, "0")
        PrintLine(1, "SECTION")
        PrintLine(1, "2")
        PrintLine(1, "ENTITIES")
        SortIndex()
        For i = 0 To (Grid.RowCount - 1)
            ' Rows without a name are skipped. The Y, X and Z text of the other rows is written as
            ' it stands in the grid, without reformatting.
            If Grid.Rows(i).Cells(id(0).id).Value Is Nothing Then Continue For
            PrintLine(1, "0")
            PrintLine(1, "TEXT")
            PrintLine(1, "8")
            PrintLine(1, "Tendiem")
            PrintLine(1, "10")
            PrintLine(1, Grid.Rows(i).Cells(id(2).id).Value.ToString)
            PrintLine(1, "20")
            PrintLine(1, Grid.Rows(i).Cells(id(1).id).Value.ToString)
            PrintLine(1, "30")
            PrintLine(1, Trim(Grid.Rows(i).Cells(id(3).id).Value.ToString))
            PrintLine(1, "40")
            PrintLine(1, Val(txtHeight.Text))
            PrintLine(1, "1")
            PrintLine(1, Grid.Rows(i).Cells(id(0).id).Value.ToString)
            PrintLine(1, "41")
            PrintLine(1, "0.7")
            PrintLine(1, "72")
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
            PrintLine(1, "62")
            PrintLine(1, "7")
            PrintLine(1, "10")
            PrintLine(1, Grid.Rows(i).Cells(id(2).id).Value.ToString)
            PrintLine(1, "20")
            PrintLine(1, Grid.Rows(i).Cells(id(1).id).Value.ToString)
            PrintLine(1, "30")
            PrintLine(1, Grid.Rows(i).Cells(id(3).id).Value.ToString)
            PrintLine(1, "40")
            PrintLine(1, Val(txtHeight.Text))
            PrintLine(1, "1")
            PrintLine(1, Grid.Rows(i).Cells(id(3).id).Value.ToString)
            PrintLine(1, "41")
            PrintLine(1, Val(txtWidth.Text))
            PrintLine(1, "72")
            PrintLine(1, "1")
            PrintLine(1, "11")
            PrintLine(1, Grid.Rows(i).Cells(id(2).id).Value.ToString)
            PrintLine(1, "21")
            PrintLine(1, Grid.Rows(i).Cells(id(1).id).Value.ToString)
            PrintLine(1, "31")
            PrintLine(1, Grid.Rows(i).Cells(id(3).id).Value.ToString)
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
                PrintLine(1, Val(txtHeight.Text))
                PrintLine(1, "1")
                PrintLine(1, Grid.Rows(i).Cells(id(4).id).Value.ToString)
                PrintLine(1, "41")
                PrintLine(1, Val(txtWidth.Text))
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

    Private Sub ChkTendiem_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChkTendiem.CheckedChanged
        ' Each placement list is shown only while its layer option is ticked.
        cboTendiem.Visible = ChkTendiem.Checked
    End Sub
    Private Sub ChkMadiem_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChkMadiem.CheckedChanged
        cboMadiem.Visible = ChkMadiem.Checked
    End Sub
    Private Sub ChkDocao_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChkDocao.CheckedChanged
        cboDocao.Visible = ChkDocao.Checked
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        Grid.Clear()
    End Sub
    ''' <summary>
    ''' Saves the grid in the format picked by the filter index. Index 3 writes GSI16 words, index 4
    ''' fills a copy of the Form.xls template through Excel, and indexes 1 (TXT) and 2 (XYH) share a
    ''' plain column layout.
    ''' </summary>
    Private Sub mnuSave_Click(sender As System.Object, e As System.EventArgs) Handles mnuSave.Click
        On Error Resume Next
        With dlgCommonDialogSave
            .Title = "Lưu tệp tin toạ độ XYH "
            .Filter = "Tệp văn bản TXT (*.TXT)|*.TXT|Tệp toạ độ XYH (*.XYH)|*.XYH|Tệp toạ độ GSI16 (*.GSI)|*.GSI|Tệp định dạng excel XLS (*.XLS)|*.XLS"
            .FileName = ""
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With

        SortIndex()
        Select Case dlgCommonDialogSave.FilterIndex
            Case 3
                FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Output)
                If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : Exit Sub
                For i = 0 To (Grid.RowCount - 1)
                    If Grid.Rows(i).Cells(id(0).id).Value Is Nothing Then Continue For
                    Dim tenstr As String = ""
                    ' The name is padded on the left with zeros to 16 characters, so P12 becomes
                    ' 0000000000000P12. A name longer than 16 makes Space raise an error that On
                    ' Error Resume Next skips, leaving the name unpadded.
                    tenstr = Space(16 - Len(Grid.Rows(i).Cells(id(0).id).Value.ToString.Trim))
                    tenstr = tenstr.Replace(" ", "0")
                    tenstr += Grid.Rows(i).Cells(id(0).id).Value.ToString.Trim
                    Dim macstr As String
                    ' The code is padded the same way, or becomes sixteen zeros when its cell is
                    ' blank.
                    If Grid.Rows(i).Cells(id(4).id).Value <> Nothing Then
                        macstr = Space(16 - Len(Grid.Rows(i).Cells(id(4).id).Value.ToString.Trim))
                        macstr = macstr.Replace(" ", "0")
                        macstr = macstr + Grid.Rows(i).Cells(id(4).id).Value.ToString.Trim
                    Else : macstr = "0000000000000000"
                    End If
                    ' istt is the 1-based grid row number padded to four digits, so the first row
                    ' gives 0001. Skipped nameless rows still use up their numbers.
                    Dim istt As String = Space(4 - Len(Trim(CType(i + 1, String))))
                    istt = istt.Replace(" ", "0")
                    istt = istt + CType(i + 1, String)
                    ' Each coordinate is rounded to four decimals, multiplied by 10000 to a whole
                    ' number, padded to 16 digits and given an explicit sign. Example: 1234.5678
                    ' gives 12345678 and +0000000012345678; -5.5 gives -55000 and
                    ' -0000000000055000.
                    Dim xstr As String = Format(Val(Grid.Rows(i).Cells(id(1).id).Value), "0.0000")
                    xstr = Trim(CType(Val(xstr) * 10000, String))
                    Dim ystr As String = Space(16 - Len(xstr.TrimStart("-"c)))
                    ystr = ystr.Replace(" ", "0")
                    ystr = If(xstr.StartsWith("-"), "-", "+") + ystr + xstr.TrimStart("-"c)
                    xstr = Format(Val(Grid.Rows(i).Cells(id(2).id).Value), "0.0000")
                    xstr = Trim(CType(Val(xstr) * 10000, String))
                    Dim hstr As String = Space(16 - Len(xstr.TrimStart("-"c)))
                    hstr = hstr.Replace(" ", "0")
                    hstr = If(xstr.StartsWith("-"), "-", "+") + hstr + xstr.TrimStart("-"c)

                    ' Z is encoded the same way as the two coordinates above.
                    xstr = Format(Val(Grid.Rows(i).Cells(id(3).id).Value), "0.0000")
                    xstr = Trim(CType(Val(xstr) * 10000, String))
                    Dim zstr As String = Space(16 - Len(xstr.TrimStart("-"c)))
                    zstr = zstr.Replace(" ", "0")
                    zstr = If(xstr.StartsWith("-"), "-", "+") + zstr + xstr.TrimStart("-"c)
                    ' Word layout: "*11" plus the row number and name, then 71 with the code, 81
                    ' from the X column, 82 from the Y column and 83 from Z, each with its sign.
                    Call PrintLine(1, "*11" & istt & "+" & tenstr & " 71....+" & macstr & _
                                   " 81..16" & ystr & " 82..16" & hstr & _
                                   " 83..16" & zstr)
                Next i
                FileClose(1)
            Case 4
                ' Copies Form.xls from the program folder over the chosen file, then fills its
                ' first sheet through Excel automation. Sheet row 1 is left to the template, and
                ' grid row k goes to sheet row k+1 in columns A-E by display position.
                Dim src As String = My.Application.Info.DirectoryPath & "\Form.xls"
                Dim fileT As String = dlgCommonDialogSave.FileName
                'Coppy Form
                System.IO.File.Copy(src, fileT, True)

                '--Tự khai excel

                Dim tam As System.Globalization.CultureInfo
                ' The thread culture is switched to en-US for the Excel calls and set back
                ' afterwards. Under On Error Resume Next a failing Excel call does not skip the
                ' restore.
                tam = CurrentThread.CurrentCulture

                Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
                Dim appex As Object
                Dim booksex As Object
                Dim bookex As Object
                Dim sheex As Object
                appex = CreateObject("Excel.Application")
                booksex = appex.Workbooks
                bookex = booksex.Open(fileT) 'đoc file ycct
                sheex = bookex.Worksheets(1) 'đoc sheet 1

                ProgressBar1.Visible = True
                ProgressBar1.Minimum = 0
                ProgressBar1.Maximum = Grid.RowCount + 1
                For i = 1 To Grid.RowCount
                    ProgressBar1.Value = i
                    ' DoEvents every 1000 rows keeps the window responsive during long exports.
                    If i Mod 1000 = 0 Then Application.DoEvents()
                    Call Set_Range_Value(sheex, "A", i + 1, Grid.Rows(i - 1).Cells(id(0).id).Value)
                    Call Set_Range_Value(sheex, "B", i + 1, Grid.Rows(i - 1).Cells(id(1).id).Value)
                    Call Set_Range_Value(sheex, "C", i + 1, Grid.Rows(i - 1).Cells(id(2).id).Value)
                    Call Set_Range_Value(sheex, "D", i + 1, Grid.Rows(i - 1).Cells(id(3).id).Value)
                    If Grid.Rows(i - 1).Cells(id(4).id).Value <> Nothing Then
                        Call Set_Range_Value(sheex, "E", i + 1, Grid.Rows(i - 1).Cells(id(4).id).Value)
                    End If
                Next i
                ProgressBar1.Visible = False
                bookex.Save()
                bookex.Close()
                appex.Quit()
                Thread.CurrentThread.CurrentCulture = tam
            Case Else
                ' TXT and XYH write one line per grid row, blank rows included. The code is
                ' appended only when its cell is not blank.
                FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Output)
                If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : Exit Sub
                For i = 0 To (Grid.RowCount - 1)
                    If Grid.Rows(i).Cells(id(4).id).Value <> Nothing Then
                        Call PrintLine(1, Grid.Rows(i).Cells(id(0).id).Value, _
                                       Grid.Rows(i).Cells(id(1).id).Value, _
                                       Grid.Rows(i).Cells(id(2).id).Value, _
                                       Grid.Rows(i).Cells(id(3).id).Value, _
                                       Grid.Rows(i).Cells(id(4).id).Value)
                    Else : Call PrintLine(1, Grid.Rows(i).Cells(id(0).id).Value, _
                                   Grid.Rows(i).Cells(id(1).id).Value, _
                                   Grid.Rows(i).Cells(id(2).id).Value, _
                                   Grid.Rows(i).Cells(id(3).id).Value)
                    End If
                Next i
                FileClose(1)
        End Select
    End Sub

    Private Sub mnuHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelp.Click
        ' Opens help.chm from the program folder with the Windows HTML Help viewer.
        Dim things As String = My.Application.Info.DirectoryPath & "\help.chm"
        System.Diagnostics.Process.Start("hh.exe", things)
    End Sub
    ''' <summary>
    ''' Reads a Topcon coordinate dump whose records run across lines. Each line is trimmed and cut
    ''' from its 2nd character with the last 5 dropped, then the pieces are joined. The _ x, _ y and
    ''' _ z markers become spaces, the first two characters are dropped, and the text splits into
    ''' records at _+.
    ''' </summary>
    Private Sub mnuTopconXYZCoord_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTopconXYZCoord.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Topcon (x+00.._ y+00.. _z+00..)|*.txt|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        If dlgCommonDialogOpen.FileName = "" Then Exit Sub
        Err.Clear()
        FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
        If Err.Number <> 0 Then Exit Sub
        Dim giu As String = ""
        'Xoa dong dau va lay dong cuoi
        Do While Not EOF(1)
            dong = LineInput(1)
            dong = Trim(dong)
            dong = Mid(dong, 2, Len(dong) - 6)
            giu = giu + dong
        Loop
        FileClose(1)
        '--Xoa ky tu trang thu ba
        giu = Replace(giu, "_ x", " ")
        giu = Replace(giu, "_ y", " ")
        giu = Replace(giu, "_ z", " ")
        giu = Trim(giu)

        giu = Mid(giu, 3, Len(giu))
        Dim MangText() As String
        MangText = Split(giu, "_+")
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = UBound(MangText) + 1
        Grid.RowCount = UBound(MangText) + 2
        SortIndex()
        ' After TachXau, field 0 of MangXau is the name and fields 1-3 are divided by 1000 with
        ' three decimals, so 1234567 becomes 1234.567. The code column is cleared.
        For i = 0 To UBound(MangText)
            If i Mod 4000 = 0 Then Application.DoEvents()
            ProgressBar1.Value = i
            TachXau(MangText(i))
            Grid.Rows(i).HeaderCell.Value = CStr(i + 1)
            Grid.Rows(i).Cells(id(0).id).Value = MangXau(0)
            Grid.Rows(i).Cells(id(1).id).Value = Format(Val(MangXau(1)) / 1000, "0.000")
            Grid.Rows(i).Cells(id(2).id).Value = Format(Val(MangXau(2)) / 1000, "0.000")
            Grid.Rows(i).Cells(id(3).id).Value = Format(Val(MangXau(3)) / 1000, "0.000")
            Grid.Rows(i).Cells(id(4).id).Value = Nothing
        Next i
        ProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Reads a Topcon XYZ Mean dump: lines are joined as in the coordinate reader, markers pick one
    ''' of three field layouts, and the text is split into records.
    ''' </summary>
    Private Sub mnuTopconXYZMean_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTopconXYZMeanGTS.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Topcon XYZ Mean|*.txt|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        SortIndex()
        If dlgCommonDialogOpen.FileName = "" Then Exit Sub
        Err.Clear()
        FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
        If Err.Number <> 0 Then Exit Sub
        Dim giu As String = ""
        'Xoa dong dau va lay dong cuoi
        Do While Not EOF(1)
            dong = LineInput(1)
            dong = Trim(dong)
            dong = Mid(dong, 2, Len(dong) - 6)
            giu = giu + dong
        Loop
        FileClose(1)
        'Xoa ky tu dau
        Dim kieu As Integer
        ' Drops everything up to and including the first _+.
        i = InStr(1, giu, "_+", 1)
        giu = Mid(giu, i + 2, Len(giu))
        ' The layout is chosen by which marker appears: _ U gives 1, _ W gives 2 and _ / gives 3.
        ' When several appear, the later test wins. When none appears, kieu stays 0 and only row
        ' numbers are written.
        If InStr(i, giu, "_ U", 1) <> 0 Then kieu = 1
        If InStr(i, giu, "_ W", 1) <> 0 Then kieu = 2
        If InStr(i, giu, "_ /", 1) <> 0 Then kieu = 3
        giu = Replace(giu, "_ U", "")
        giu = Replace(giu, "_ W", "")
        giu = Replace(giu, "_ /", "")
        ' Removes every lowercase m in the text, point names and codes included.
        giu = Replace(giu, "m", "")
        '--Xoa ky tu trang thu ba
        giu = Replace(giu, "*", " ")
        giu = Replace(giu, "_,", " ")
        ' Spaces are put before signs so signed values split apart. This also turns each record
        ' separator _+ into _ +, which is what the split below uses.
        giu = Replace(giu, "+", " +")
        giu = Replace(giu, "-", " -")
        Dim MangText() As String
        MangText = Split(giu, "_ +")
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = UBound(MangText) + 1
        Grid.RowCount = UBound(MangText) + 2
        For i = 0 To UBound(MangText)
            If i Mod 4000 = 0 Then Application.DoEvents()
            ProgressBar1.Value = i
            TachXau(MangText(i))
            ' MangXau is then replaced by a plain split on single spaces, so the field indices
            ' below count every space, empty pieces included.
            MangXau = Split(MangText(i), " ")
            Grid.Rows(i).HeaderCell.Value = CStr(i + 1)
            ' Layout 1 takes the coordinates from fields 1-3 divided by 1000 and the code from 5.
            ' Layout 2 takes fields 3-5 divided by 10000 and the code from 9. Layout 3 takes
            ' fields 1-3 divided by 10000 and the code from 5. Example for 2: 12345678 becomes
            ' 1234.568.
            If kieu = 1 Then
                Grid.Rows(i).Cells(id(0).id).Value = MangXau(0)
                Grid.Rows(i).Cells(id(1).id).Value = Format(Val(MangXau(1)) / 1000, "0.000")
                Grid.Rows(i).Cells(id(2).id).Value = Format(Val(MangXau(2)) / 1000, "0.000")
                Grid.Rows(i).Cells(id(3).id).Value = Format(Val(MangXau(3)) / 1000, "0.000")
                Grid.Rows(i).Cells(id(4).id).Value = MangXau(5)
            End If
            If kieu = 2 Then
                Grid.Rows(i).Cells(id(0).id).Value = MangXau(0)
                Grid.Rows(i).Cells(id(1).id).Value = Format(Val(MangXau(3)) / 10000, "0.000")
                Grid.Rows(i).Cells(id(2).id).Value = Format(Val(MangXau(4)) / 10000, "0.000")
                Grid.Rows(i).Cells(id(3).id).Value = Format(Val(MangXau(5)) / 10000, "0.000")
                Grid.Rows(i).Cells(id(4).id).Value = MangXau(9)
            End If
            If kieu = 3 Then
                Grid.Rows(i).Cells(id(0).id).Value = MangXau(0)
                Grid.Rows(i).Cells(id(1).id).Value = Format(Val(MangXau(1)) / 10000, "0.000")
                Grid.Rows(i).Cells(id(2).id).Value = Format(Val(MangXau(2)) / 10000, "0.000")
                Grid.Rows(i).Cells(id(3).id).Value = Format(Val(MangXau(3)) / 10000, "0.000")
                Grid.Rows(i).Cells(id(4).id).Value = MangXau(5)
            End If
        Next i
        ProgressBar1.Visible = False
    End Sub
    ''' <summary>
    ''' Reads a Leica IDX file line by line, with tabs and double quotes removed and each line split
    ''' on commas. A line whose last field is MEAS; or FIX; and whose fields 2-4 are not blank adds
    ''' a row. A line ending in END THEMINFO stops the read.
    ''' </summary>
    Private Sub mnuLeicaIDX_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLeicaIDX.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Leica (idx)|*.idx|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        SortIndex()
        Dim MangText() As String
        If dlgCommonDialogOpen.FileName = "" Then Exit Sub
        Err.Clear()
        FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
        If Err.Number <> 0 Then Exit Sub
        i = 0
        Do While Not EOF(1)        ' Lặp cho đến khi EOF.
            dong = LineInput(1)        ' Đọc từng dòng.
            dong = dong.Replace(vbTab, "")
            dong = dong.Replace("""", "")
            MangText = Split(dong, ",")
            If MangText(UBound(MangText)) = "MEAS;" Or MangText(UBound(MangText)) = "FIX;" Then
                If Trim(MangText(2)) <> "" And Trim(MangText(3)) <> "" And Trim(MangText(4)) <> "" Then
                    i += 1
                    Grid.RowCount = i + 1
                    Grid.Rows(i - 1).HeaderCell.Value = CStr(i)
                    If i Mod 2000 = 0 Then Application.DoEvents()
                    ' Field 1 is the name, field 3 goes to X and field 2 to Y, each with three
                    ' decimals. Field 4 is Z and field 5 the code.
                    Grid.Rows(i - 1).Cells(id(0).id).Value = MangText(1) : Grid.Rows(i - 1).Cells(id(1).id).Value = Format(Val(MangText(3)), "0.000")
                    Grid.Rows(i - 1).Cells(id(2).id).Value = Format(Val(MangText(2)), "0.000")
                    Grid.Rows(i - 1).Cells(id(3).id).Value = Format(Val(MangText(4)), "0.000")
                    Grid.Rows(i - 1).Cells(id(4).id).Value = MangText(5)
                End If
            ElseIf MangText(UBound(MangText)) = "END THEMINFO" Then
                Exit Do
            End If
        Loop
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Takes only lines starting with 08TP or 02TP. The name is characters 5-20 trimmed, and the
    ''' rest from character 21 is split by TachXau. Fields 0, 1 and 2 go to X, Y and Z as read,
    ''' without reformatting.
    ''' </summary>
    Private Sub mnuSokkiaXYZ_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSokkiaXYZ.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Sokkia (08TP)|*.txt|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        SortIndex()
        If dlgCommonDialogOpen.FileName = "" Then Exit Sub
        Err.Clear()
        FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
        If Err.Number <> 0 Then Exit Sub
        Dim tendiem As String, giu As String
        i = 0
        Do While Not EOF(1)        ' Lặp cho đến khi EOF.
            dong = LineInput(1)        ' Đọc từng dòng.

            If gLeft(dong, 4) = "08TP" Or gLeft(dong, 4) = "02TP" Then
                tendiem = Trim(Mid(dong, 5, 16))
                giu = Mid(dong, 21, Len(dong))
                TachXau(giu)
                i += 1
                Grid.RowCount = i + 1
                Grid.Rows(i - 1).HeaderCell.Value = CStr(i)
                If i Mod 2000 = 0 Then Application.DoEvents()
                Grid.Rows(i - 1).Cells(id(0).id).Value = tendiem
                Grid.Rows(i - 1).Cells(id(1).id).Value = MangXau(0)
                Grid.Rows(i - 1).Cells(id(2).id).Value = MangXau(1)
                Grid.Rows(i - 1).Cells(id(3).id).Value = MangXau(2)
                If UBound(MangXau) >= 3 Then Grid.Rows(i - 1).Cells(id(4).id).Value = MangXau(3) Else Grid.Rows(i - 1).Cells(id(4).id).Value = Nothing
                ' These lines write the code column again: 08TP takes the code from field 3, and
                ' 02TP from field 4 (none when the line has no field 4).
                If gLeft(dong, 4) = "08TP" Then Grid.Rows(i - 1).Cells(id(4).id).Value = MangXau(3)
                If gLeft(dong, 4) = "02TP" Then Grid.Rows(i - 1).Cells(id(4).id).Value = If(UBound(MangXau) >= 4, MangXau(4), Nothing)
            End If
        Loop
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Reads a plain name, X, Y, Z and optional code file, one point per line, splitting each line
    ''' with TachXau. The dialog opens on the TXT filter.
    ''' </summary>
    Private Sub mnuCoordStandard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCoordStandard.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tệp tọa độ PXYZC (xyz)|*.xyz|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 2
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        SortIndex()
        Dim MangText() As String
        If dlgCommonDialogOpen.FileName = "" Then Exit Sub
        ' The whole file is read once only to size the progress bar, then reopened line by line
        ' below.
        MangText = File.ReadAllLines(dlgCommonDialogOpen.FileName)
        Err.Clear()
        FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
        If Err.Number <> 0 Then Exit Sub
        i = 0
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = MangText.Length

        Dim dongTach As String
        Do While Not EOF(1)        ' Lặp cho đến khi EOF.
            dong = LineInput(1)        ' Đọc từng dòng.
            ' The first blank line ends the import, so any points after it are ignored.
            If Trim(dong) = "" Then Exit Do
            dongTach = dong
            TachXau(dongTach)
            i = 1 + i
            Grid.RowCount = i + 1
            Grid.Rows(i - 1).HeaderCell.Value = CStr(i)
            ProgressBar1.Value = i
            If i Mod 2000 = 0 Then Application.DoEvents()
            Grid.Rows(i - 1).Cells(id(0).id).Value = MangXau(0)
            Grid.Rows(i - 1).Cells(id(1).id).Value = MangXau(1)
            Grid.Rows(i - 1).Cells(id(2).id).Value = MangXau(2)
            Grid.Rows(i - 1).Cells(id(3).id).Value = MangXau(3)
            If UBound(MangXau) >= 4 Then Grid.Rows(i - 1).Cells(id(4).id).Value = MangXau(4) Else Grid.Rows(i - 1).Cells(id(4).id).Value = Nothing
        Loop
        ProgressBar1.Visible = False
        FileClose(1)
    End Sub

    Private Sub mnuViewPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewPoint.Click
        ' Runs the same drawing as the draw button.
        cmdRaidiem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Uses the same Excel fill as the XLS case of mnuSave, writing to a fixed file.
    ''' </summary>
    Private Sub ExportExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportExcel.Click
        On Error Resume Next
        '---------Xuat Excel

        '-----Thực hiện xuất file excel
        Call SortIndex()
        Dim src As String = My.Application.Info.DirectoryPath & "\Form.xls"
        ' The export always goes to Excel.xls under Documents\CalviMex; it is replaced on each run
        ' and then opened with its associated program.
        Dim fileT As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\Excel.xls"
        'Coppy Form
        System.IO.File.Copy(src, fileT, True)

        '--Tự khai excel

        Dim tam As System.Globalization.CultureInfo
        tam = CurrentThread.CurrentCulture

        Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Dim appex As Object
        Dim booksex As Object
        Dim bookex As Object
        Dim sheex As Object
        appex = CreateObject("Excel.Application")
        booksex = appex.Workbooks
        bookex = booksex.Open(fileT) 'đoc file ycct
        sheex = bookex.Worksheets(1) 'đoc sheet 1
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = Grid.RowCount + 1
        For i = 1 To Grid.RowCount
            ProgressBar1.Value = i
            If i Mod 1000 = 0 Then Application.DoEvents()
            Call Set_Range_Value(sheex, "A", i + 1, Grid.Rows(i - 1).Cells(id(0).id).Value)
            Call Set_Range_Value(sheex, "B", i + 1, Grid.Rows(i - 1).Cells(id(1).id).Value)
            Call Set_Range_Value(sheex, "C", i + 1, Grid.Rows(i - 1).Cells(id(2).id).Value)
            Call Set_Range_Value(sheex, "D", i + 1, Grid.Rows(i - 1).Cells(id(3).id).Value)
            If Grid.Rows(i - 1).Cells(id(4).id).Value <> Nothing Then
                Call Set_Range_Value(sheex, "E", i + 1, Grid.Rows(i - 1).Cells(id(4).id).Value)
            End If
        Next i
        ProgressBar1.Visible = False
        bookex.Save()
        bookex.Close()
        appex.Quit()
        Thread.CurrentThread.CurrentCulture = tam
        System.Diagnostics.Process.Start(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\Excel.xls")

    End Sub


    ''' <summary>
    ''' Reads a Topcon SSS measurement file. Each STN, BS or SS line starts a row, taking the name
    ''' from field 1 and the code from field 3 when present. The next line is read straight away and
    ''' gives Y from field 1, X from field 2 and Z from field 3; other lines are ignored. The file
    ''' is added to the recent list once it opens.
    ''' </summary>
    Public Sub OpenFileTOP(ByVal FileName As String)
        On Error Resume Next

        Err.Clear()
        FileOpen(1, FileName, OpenMode.Input)
        If Err.Number <> 0 Then Exit Sub
        mruList.AddItem(FileName)
        ' The local j hides the class field, so this row counter leaves the shared j untouched.
        Dim j As Integer = 0 'Bien chiu so dong vao lam i
        'Lay hai dong dau: stn,stnr 4 cot va Bs,ssr 4 cot va  rs,rsr
        SortIndex()
        Do While Not EOF(1)        ' Lặp cho đến khi EOF.
            dong = LineInput(1)        ' Đọc từng dòng.
            TachXau(dong)
            If MangXau(0) = "STN" Then
                j += 1
                Grid.RowCount = j + 1
                Grid.Rows(j - 1).HeaderCell.Value = CStr(j)
                Grid.Rows(j - 1).Cells(id(0).id).Value = MangXau(1)
                If UBound(MangXau) >= 3 Then
                    Grid.Rows(j - 1).Cells(id(4).id).Value = MangXau(3)
                Else
                    Grid.Rows(j - 1).Cells(id(4).id).Value = Nothing
                End If
                ' The coordinate line is consumed here, so the outer loop never tests it as a
                ' header.
                dong = LineInput(1)        ' Đọc dong dưới
                TachXau(dong)
                Grid.Rows(j - 1).Cells(id(1).id).Value = MangXau(2)
                Grid.Rows(j - 1).Cells(id(2).id).Value = MangXau(1)
                Grid.Rows(j - 1).Cells(id(3).id).Value = MangXau(3)
            End If
            If MangXau(0) = "BS" Then
                j += 1
                Grid.RowCount = j + 1
                Grid.Rows(j - 1).HeaderCell.Value = CStr(j)
                Grid.Rows(j - 1).Cells(id(0).id).Value = MangXau(1)
                If UBound(MangXau) >= 3 Then
                    Grid.Rows(j - 1).Cells(id(4).id).Value = MangXau(3)
                Else
                    Grid.Rows(j - 1).Cells(id(4).id).Value = Nothing
                End If
                dong = LineInput(1)        ' Đọc dong dưới
                TachXau(dong)
                Grid.Rows(j - 1).Cells(id(1).id).Value = MangXau(2)
                Grid.Rows(j - 1).Cells(id(2).id).Value = MangXau(1)
                Grid.Rows(j - 1).Cells(id(3).id).Value = MangXau(3)
            End If
            If MangXau(0) = "SS" Then
                j += 1
                Grid.RowCount = j + 1
                Grid.Rows(j - 1).HeaderCell.Value = CStr(j)
                Grid.Rows(j - 1).Cells(id(0).id).Value = MangXau(1)
                If UBound(MangXau) >= 3 Then
                    Grid.Rows(j - 1).Cells(id(4).id).Value = MangXau(3)
                Else
                    Grid.Rows(j - 1).Cells(id(4).id).Value = Nothing
                End If
                dong = LineInput(1)        ' Đọc dong dưới
                TachXau(dong)
                Grid.Rows(j - 1).Cells(id(1).id).Value = MangXau(2)
                Grid.Rows(j - 1).Cells(id(2).id).Value = MangXau(1)
                Grid.Rows(j - 1).Cells(id(3).id).Value = MangXau(3)
            End If
        Loop
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Passes the chosen file to OpenFileTOP, which handles open errors itself.
    ''' </summary>
    Private Sub mnuTopconXYZMeanSSS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTopconXYZMeanSSS.Click
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo máy toàn đạc Topcon XYZ Mean SSS"
            .Filter = "Tệp số liệu (*.SSS)|*.SSS|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 2
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        'Đóng file gọi mở file trắc điịa
        If dlgCommonDialogOpen.FileName = "" Then Exit Sub
        OpenFileTOP(dlgCommonDialogOpen.FileName)

    End Sub

    ''' <summary>
    ''' When a column is dragged, DataGridView raises this event for each column whose display
    ''' position changed. Each such column takes the header and alignment of the role for its new
    ''' position, so the labels keep matching the order SortIndex reads. Example: moving the X
    ''' column to the first position makes its data read as names and shows Tên điểm above it.
    ''' </summary>
    Private Sub Grid_ColumnDisplayIndexChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Grid.ColumnDisplayIndexChanged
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
