// The AxVecad control: the Windows Forms wrapper of the VeCAD drawing engine (stubs/VeCAD stands in
// for the engine). Members forward to the engine; the events come from the engine and from this
// control's own mouse and key input, with mouse positions turned into drawing coordinates.
// It derives from Control, not AxHost, because Mono's AxHost cannot create a window handle.
#pragma warning disable 1591
using System;
using System.ComponentModel;
using System.Windows.Forms;
using VECAD_OCXLib;

namespace AxVECAD_OCXLib {

    public class AxVecad : Control, ISupportInitialize {
        readonly Engine d = new Engine();
        string defaultDir = "";

        /// <summary>Raised for entities the user makes with the point and line commands, not for Add* calls
        /// (the handler itself adds entities while a command runs).</summary>
        public event _DVecadEvents_EntCreateEventHandler EntCreate;
        /// <summary>Raised for entities changed by the user's editing commands, which this stand-in does not have.</summary>
        public event _DVecadEvents_EntChangeEventHandler EntChange;
        public event _DVecadEvents_EntSelectEventHandler EntSelect;
        public event _DVecadEvents_KeyDownEventHandler KeyDownEvent;
        public event _DVecadEvents_MouseDownEventHandler MouseDownEvent;
        public event _DVecadEvents_MouseUpEventHandler MouseUpEvent;
        public event _DVecadEvents_MouseMoveEventHandler MouseMoveEvent;
        public event _DVecadEvents_LoadSaveEventHandler LoadSave;
        public event _DVecadEvents_RegenEventHandler RegenEvent;

        public AxVecad() {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.Selectable, true);
            d.Changed += Invalidate;
            d.EntCreate += h => EntCreate?.Invoke(this, new _DVecadEvents_EntCreateEvent { hEnt = h });
            d.EntSelect += (h, s) => EntSelect?.Invoke(this, new _DVecadEvents_EntSelectEvent { hEnt = h, bSelect = s });
            d.LoadSave += (m, s, p) => LoadSave?.Invoke(this, new _DVecadEvents_LoadSaveEvent { mode = m, step = s, percent = p });
            d.Regen += (s, p) => RegenEvent?.Invoke(this, new _DVecadEvents_RegenEvent { step = s, percent = p });
        }

        /// <summary>The designer's saved control state; only kept.</summary>
        public AxHost.State OcxState { get; set; }
        public void BeginInit() { }
        public void EndInit() { }

        // ---- input and painting ----
        static int Button(MouseButtons b) => b == MouseButtons.Left ? 1 : b == MouseButtons.Right ? 2 : b == MouseButtons.Middle ? 4 : 0;

        protected override void OnMouseDown(MouseEventArgs e) {
            base.OnMouseDown(e);
            Focus();
            var p = d.ToDwg(e.X, e.Y);
            if (e.Button == MouseButtons.Left) d.Click(p[0], p[1]);
            MouseDownEvent?.Invoke(this, new _DVecadEvents_MouseDownEvent { button = Button(e.Button), xdwg = p[0], ydwg = p[1] });
        }
        protected override void OnMouseUp(MouseEventArgs e) {
            base.OnMouseUp(e);
            var p = d.ToDwg(e.X, e.Y);
            MouseUpEvent?.Invoke(this, new _DVecadEvents_MouseUpEvent { button = Button(e.Button), xdwg = p[0], ydwg = p[1] });
        }
        protected override void OnMouseMove(MouseEventArgs e) {
            base.OnMouseMove(e);
            var p = d.ToDwg(e.X, e.Y);
            MouseMoveEvent?.Invoke(this, new _DVecadEvents_MouseMoveEvent { xdwg = p[0], ydwg = p[1] });
        }
        protected override void OnKeyDown(KeyEventArgs e) {
            base.OnKeyDown(e);
            if (e.KeyCode == Keys.Escape) d.Execute(911);
            KeyDownEvent?.Invoke(this, new _DVecadEvents_KeyDownEvent { nChar = (int)e.KeyCode, bShift = e.Shift ? 1 : 0, bCtrl = e.Control ? 1 : 0 });
        }
        protected override void OnResize(EventArgs e) {
            d.Width = Math.Max(1, ClientSize.Width); d.Height = Math.Max(1, ClientSize.Height);
            base.OnResize(e);
        }
        protected override void OnPaint(PaintEventArgs e) {
            d.Width = Math.Max(1, ClientSize.Width); d.Height = Math.Max(1, ClientSize.Height);
            d.Paint(e.Graphics);
        }

        // ---- drawing file ----
        public void FileNew() => d.FileNew();
        /// <summary>An empty name asks the user for the file; 0 when nothing was opened.</summary>
        public int FileOpen(string fileName) {
            if (fileName == "")
                using (var dlg = new OpenFileDialog { InitialDirectory = defaultDir, Filter = "Drawing (*.dwg)|*.dwg|All files|*.*" }) {
                    if (dlg.ShowDialog() != DialogResult.OK) return 0;
                    fileName = dlg.FileName;
                }
            return d.FileOpen(fileName);
        }
        public void FileSave() => FileSaveAs(d.FileName);
        public void FileSaveAs(string fileName) {
            if (fileName == "")
                using (var dlg = new SaveFileDialog { InitialDirectory = defaultDir, Filter = "Drawing (*.dwg)|*.dwg" }) {
                    if (dlg.ShowDialog() != DialogResult.OK) return;
                    fileName = dlg.FileName;
                }
            d.FileSaveAs(fileName);
        }
        public string GetFileName() => d.FileName;
        public string GetShortFileName() => d.GetShortFileName();
        public void AddBlockFile(string fileName) => d.AddBlockFile(fileName);
        public void SetDefaultDir(string dir) => defaultDir = dir;
        public void RecentLoad(string fileName) => d.RecentLoad(fileName);
        public void RecentSave() => d.RecentSave();
        public void RecentAdd(string fileName) => d.RecentAdd(fileName);
        public string RecentGetFileName() => d.RecentChosen;
        /// <summary>Lists the recent files; 1 and the chosen index when one was picked, else 0.</summary>
        public int RecentDialog(int hWndParent, ref int selected) {
            using (var f = new Form { Text = "Recent", Width = 420, Height = 260, StartPosition = FormStartPosition.CenterParent })
            using (var list = new ListBox { Dock = DockStyle.Fill }) {
                list.Items.AddRange(d.Recent.ToArray());
                list.DoubleClick += (s, e) => f.DialogResult = DialogResult.OK;
                f.Controls.Add(list);
                if (d.Recent.Count == 0 || f.ShowDialog() != DialogResult.OK || list.SelectedIndex < 0) return 0;
                selected = list.SelectedIndex;
                d.RecentChosen = d.Recent[selected];
                return 1;
            }
        }

        // ---- layers, styles, blocks ----
        public int AddLayer(string name, int color, int lineweight, int linetype) => d.AddLayer(name, color, lineweight, linetype);
        public int GetFirstLayer() => d.GetFirstLayer();
        public int GetNextLayer(int hLayer) => d.GetNextLayer(hLayer);
        public int GetLayerByID(int id) => d.GetLayerByID(id);
        public int LayerGetID(int hLayer) => hLayer;
        public string LayerGetName(int hLayer) => d.LayerGetName(hLayer);
        public int LayerGetVisible(int hLayer) => 1;
        public int LayerCountEntities(int hLayer) => d.LayerCountEntities(hLayer);
        public int LayerGetFirstEntity(int hLayer) => d.LayerGetFirstEntity(hLayer);
        public int LayerGetNextEntity(int hLayer, int hEnt) => d.LayerGetNextEntity(hLayer, hEnt);
        public int AddTStyle(string name, string font) => d.AddTStyle(name, font);
        public int GetFirstTStyle() => d.GetFirstTStyle();
        public int GetNextTStyle(int hStyle) => d.GetNextTStyle(hStyle);
        public string TStyleGetName(int hStyle) => d.TStyleGetName(hStyle);
        public void SetCurTStyle(int hStyle) => d.CurTStyle = hStyle;
        public void AddLinetype(string name, string definition, string description) => d.AddLinetype(name, definition, description);
        public void SetCurLinetypeByID(int id) => d.CurLinetype = id;
        public int AddBlock(string name, double x, double y, double z) => d.AddBlock(name, x, y, z);
        public int CountBlocks() => d.CountBlocks();
        public int GetFirstBlock() => d.GetFirstBlock();
        public int GetNextBlock(int hBlock) => d.GetNextBlock(hBlock);
        public int GetBlockByName(string name) => d.GetBlockByName(name);
        public string BlockGetName(int hBlock) => d.BlockGetName(hBlock);
        public int BlockGetID(int hBlock) => hBlock;
        public void DeleteBlock(int hBlock) => d.DeleteBlock(hBlock);
        public void BlockAddEntity(int hBlock, int hEnt) => d.BlockAddEntity(hBlock, hEnt);
        public int BlockCountEntities(int hBlock) => d.BlockCountEntities(hBlock);
        public int BlockGetFirstPtr(int hBlock) => d.BlockGetFirstPtr(hBlock);
        public int BlockGetNextPtr(int hBlock, int ptr) => d.BlockGetNextPtr(hBlock, ptr);
        public int GetEntityByPtr(int ptr) => ptr;
        public double BlockGetBaseX(int h) => d.BlockBase(h, 0);
        public double BlockGetBaseY(int h) => d.BlockBase(h, 1);
        public double BlockGetBaseZ(int h) => d.BlockBase(h, 2);
        public void BlockPutBaseZ(int h, double z) => d.BlockPutBaseZ(h, z);

        // ---- adding entities ----
        public int AddPoint(double x, double y, double z) => d.AddPoint(x, y, z);
        public int AddLine(double x1, double y1, double z1, double x2, double y2, double z2) => d.AddLine(x1, y1, z1, x2, y2, z2);
        public int AddCircle(double x, double y, double z, double radius) => d.AddCircle(x, y, z, radius);
        /// <summary>Arc around (x, y) starting at angle start (radians) and turning sweep counter-clockwise.</summary>
        public int AddArc(double x, double y, double z, double radius, double start, double sweep) => d.AddArc(x, y, z, radius, start, sweep);
        public int AddEllipse(double x, double y, double z, double major, double minor, double angle) => d.AddEllipse(x, y, z, major, minor, angle);
        public int AddRect(double x, double y, double z, double width, double height, double angle) => d.AddRect(x, y, z, width, height, angle);
        /// <summary>Text at (x, y, z); align 0..8 = left/centre/right by bottom/middle/top; angle in radians.</summary>
        public int AddText2(string text, double x, double y, double z, int align, double height, double widthFactor = 1, double angle = 0, int mode = 1) => d.AddText(text, x, y, z, align, height, widthFactor, angle);
        public int AddInsBlock(int blockId, double x, double y, double z, double scale, double angle) => d.AddInsBlock(blockId, x, y, z, scale, angle);
        public void ClearVertices() => d.ClearVertices();
        public void AddVertex(double x, double y, double z) => d.AddVertex(x, y, z);
        public void AddVertex2(double x, double y, double z, double bulge, double startWidth, double endWidth) => d.AddVertex(x, y, z);
        public int AddPolyline(int type, int closed) => d.AddPolyline(closed != 0);
        public int AddPolygon(int type, int filled) { int h = d.AddPolyline(true); d.EntityPutFilled(h, filled != 0); return h; }
        public void DrawAddVertex(double x, double y, double z) => d.AddVertex(x, y, z);
        public void DrawPolyline() => d.ClearVertices();

        // ---- entity properties ----
        public int EntityGetType(int hEnt) => d.EntityGetType(hEnt);
        public int EntityGetLayerID(int hEnt) => d.EntityGetLayerID(hEnt);
        public void EntityPutLayerID(int hEnt, int layerId) => d.EntityPutLayerID(hEnt, layerId);
        public void EntityPutColor(int hEnt, int color) => d.EntityPutColor(hEnt, color);
        public void EntityPutFilled(int hEnt, int filled) => d.EntityPutFilled(hEnt, filled != 0);
        public void EntityPutLineweight(int hEnt, int lineweight) => d.EntityPutLineweight(hEnt, lineweight);
        public void EntityErase(int hEnt, int erase) => d.EntityErase(hEnt, erase != 0);
        public double PointGetX(int hEnt) => d.Coord(hEnt, 0, 0);
        public double PointGetY(int hEnt) => d.Coord(hEnt, 0, 1);
        public double PointGetZ(int hEnt) => d.Coord(hEnt, 0, 2);
        public void PointPutZ(int hEnt, double z) => d.PutCoord(hEnt, 0, 2, z);
        public double LineGetX1(int hEnt) => d.Coord(hEnt, 0, 0);
        public double LineGetY1(int hEnt) => d.Coord(hEnt, 0, 1);
        public double LineGetZ1(int hEnt) => d.Coord(hEnt, 0, 2);
        public double LineGetX2(int hEnt) => d.Coord(hEnt, 1, 0);
        public double LineGetY2(int hEnt) => d.Coord(hEnt, 1, 1);
        public double LineGetZ2(int hEnt) => d.Coord(hEnt, 1, 2);
        public void LinePutX1(int hEnt, double v) => d.PutCoord(hEnt, 0, 0, v);
        public void LinePutY1(int hEnt, double v) => d.PutCoord(hEnt, 0, 1, v);
        public void LinePutZ1(int hEnt, double v) => d.PutCoord(hEnt, 0, 2, v);
        public void LinePutX2(int hEnt, double v) => d.PutCoord(hEnt, 1, 0, v);
        public void LinePutY2(int hEnt, double v) => d.PutCoord(hEnt, 1, 1, v);
        public void LinePutZ2(int hEnt, double v) => d.PutCoord(hEnt, 1, 2, v);
        public int PlineGetNumVers(int hEnt) => d.PlineGetNumVers(hEnt);
        /// <summary>Vertex coordinates; 0 for an index past the last vertex.</summary>
        public double PlineGetX(int hEnt, int index) => d.Coord(hEnt, index, 0);
        public double PlineGetY(int hEnt, int index) => d.Coord(hEnt, index, 1);
        public double PlineGetZ(int hEnt, int index) => d.Coord(hEnt, index, 2);
        public void PlinePutX(int hEnt, int index, double x) => d.PutCoord(hEnt, index, 0, x);
        public void PlinePutY(int hEnt, int index, double y) => d.PutCoord(hEnt, index, 1, y);
        public void PlinePutZ(int hEnt, int index, double z) => d.PutCoord(hEnt, index, 2, z);
        public double PlineGetLength(int hEnt) => d.PlineGetLength(hEnt);
        public void PlinePutWidth(int hEnt, double width) => d.PlinePutWidth(hEnt, width);
        public double ArcGetCenterZ(int hEnt) => d.Coord(hEnt, 0, 2);
        public void ArcPutCenterZ(int hEnt, double z) => d.PutCoord(hEnt, 0, 2, z);
        public string TextGetText(int hEnt) => d.TextGetText(hEnt);
        public double TextGetX(int hEnt) => d.Coord(hEnt, 0, 0);
        public double TextGetY(int hEnt) => d.Coord(hEnt, 0, 1);
        public double TextGetZ(int hEnt) => d.Coord(hEnt, 0, 2);
        public void TextPutText(int hEnt, string text) => d.TextPutText(hEnt, text);
        public void TextPutZ(int hEnt, double z) => d.PutCoord(hEnt, 0, 2, z);

        // ---- commands, view, settings ----
        public void Execute(int command) => d.Execute(command);
        public void Regen() => d.RaiseRegen();
        public void ViewRect(double left, double bottom, double right, double top) => d.ViewRect(left, bottom, right, top);
        public void SnapPutOn(int on) => d.SnapOn = on;
        public void SnapPutMode(int mode) => d.SnapMode = mode;
        public void CmdUserSelect() => d.Execute(501);
        /// <summary>No command line here: every request reads as cancelled (2).</summary>
        public int CmdUserInput() => 2;
        public string CmdGetInputStr() => "";
        public void CmdPrompt(string prompt, string defaultValue) { }
        public void CmdGetInputPoint(ref double x, ref double y, ref double z) => d.GetInputPoint(out x, out y, out z);
        public void CmdGetPoint(ref int cursorType, ref double x, ref double y, ref double z) => d.GetBasePoint(out x, out y, out z);
        public void CmdAddPoint(double x, double y, double z) => d.SetBasePoint(x, y, z);
        public void CmdSetBasePoint(double x, double y, double z) => d.SetBasePoint(x, y, z);
        /// <summary>Reads "x,y" or "x,y,z"; False when the text is not such a point.</summary>
        public bool CmdStrToPoint(string text, ref double x, ref double y, ref double z) {
            var f = (text ?? "").Split(',');
            var v = new double[3];
            for (int i = 0; i < f.Length; i++)
                if (f.Length < 2 || f.Length > 3 || !double.TryParse(f[i], System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out v[i])) return false;
            x = v[0]; y = v[1]; z = v[2];
            return true;
        }
        public void Registration(int code) { }
        public void SetParam(int id, int value) { }
        public void SetString(int id, string text) { }
        public void MenuClear(int menu) { }
        public void MenuAdd(int menu, string text, int command) { }
        public void CboxCreate(int id, int hWndParent, int x, int y, int w, int h, int style) { }
        public void CWCreate(int hWndParent, int x, int y, int w, int h) { }
        public void CWResize(int x, int y, int w, int h) { }
        public void NavCreate(int hWndParent, int x, int y, int w, int h, int style) { }
        public void PutLwDisplay(int on) { }
        public void PutPointMode(int mode) { }
        public void PutPointSize(double size) { }
        public void FontsList() { }
        public void SHX2VCF() { }
        public void TTF2VCF() { }
    }
}
#pragma warning restore 1591
