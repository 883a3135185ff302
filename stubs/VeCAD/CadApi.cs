// Stand-in for the VeCAD engine's flat DLL functions (Cad*), which frmDraw and frmDrawing call
// without a qualifier: a drawing is an Engine, a drawing window a plain control that paints it.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace VECAD_OCXLib
{
    public static class CadApi
    {
        static readonly List<Engine> drawings = new List<Engine>();

        public static void CadRegistration(short code) { }
        public static void CadAccelSetDefault() { }
        public static void CadRecentLoad(string fileName) { }
        public static void CadSetShowCross(short show) { }
        public static void CadSetShowSysCursor(short show) { }
        public static void CadCboxCreate(int id, int hParent, int x, int y, int width, int height, int style) { }
        public static int CadCWCreate(int hParent, int left, int top, int width, int height) => 0;

        /// <summary>A new empty drawing; its handle counts from 1.</summary>
        public static int CadCreate() { drawings.Add(new Engine()); return drawings.Count; }

        /// <summary>A window showing drawing hDwg, placed in the parent window; returns its handle.</summary>
        public static int CadWndCreate(int hDwg, int hParent, int align, int x, int y, int width, int height)
        {
            var view = new View(drawings[hDwg - 1]) { Bounds = new Rectangle(x, y, width, height) };
            Control.FromHandle((IntPtr)hParent)?.Controls.Add(view);
            return view.Handle.ToInt32();
        }

        /// <summary>Closes drawing window hWnd and frees drawing hDwg; their handles are not used again.</summary>
        public static void CadWndDelete(int hWnd) => Control.FromHandle((IntPtr)hWnd)?.Dispose();
        public static void CadDelete(int hDwg) => drawings[hDwg - 1] = null;

        public static int CadExecute(int hDwg, int hWnd, int code) { drawings[hDwg - 1].Execute(code); return 1; }

        class View : Control
        {
            readonly Engine drawing;
            public View(Engine d) { drawing = d; DoubleBuffered = true; d.Changed += Invalidate; }
            protected override void OnPaint(PaintEventArgs e)
            {
                drawing.Width = Math.Max(1, ClientSize.Width); drawing.Height = Math.Max(1, ClientSize.Height);
                drawing.Paint(e.Graphics);
            }
        }
    }
}
