// Stands in for Autodesk.AutoCAD.Windows (PaletteSet as a plain window with a tab per palette),
// Autodesk.AutoCAD.Colors (colour by index) and Autodesk.AutoCAD.GraphicsInterface (font descriptor).
using System;
using System.Drawing;
using System.Windows.Forms;

namespace Autodesk.AutoCAD.Windows
{
    [Flags]
    public enum PaletteSetStyles { ShowPropertiesMenu = 2, ShowAutoHideButton = 4, ShowCloseButton = 8 }

    public class PaletteSet : Form
    {
        readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill };
        public PaletteSet(string name) { Text = name; Size = new Size(320, 480); Controls.Add(tabs); }
        /// <summary>
        /// The toolId is ignored in this stub, whereas AutoCAD uses it to keep the palette set's
        /// layout across sessions.
        /// </summary>
        public PaletteSet(string name, Guid toolId) : this(name) { }
        public PaletteSetStyles Style { get; set; }
        public object Add(string name, Control control)
        {
            var page = new TabPage(name);
            control.Dock = DockStyle.Fill;
            page.Controls.Add(control);
            tabs.TabPages.Add(page);
            return page;
        }
        /// <summary>Closing hides the palette set, which stays for the next Visible = True.</summary>
        protected override void OnFormClosing(FormClosingEventArgs e) { if (e.CloseReason == CloseReason.UserClosing) { e.Cancel = true; Hide(); } base.OnFormClosing(e); }
    }
}

namespace Autodesk.AutoCAD.Colors
{
    public enum ColorMethod { ByLayer = 192, ByBlock = 193, ByColor = 194, ByAci = 195 }

    public class Color
    {
        Color(ColorMethod method, short index) { ColorMethod = method; ColorIndex = index; }
        public ColorMethod ColorMethod { get; }
        public short ColorIndex { get; }
        public static Color FromColorIndex(ColorMethod method, short index) => new Color(method, index);
        public override string ToString() => ColorIndex == 256 ? "BYLAYER" : ColorIndex == 0 ? "BYBLOCK" : ColorIndex.ToString();
    }
}

namespace Autodesk.AutoCAD.GraphicsInterface
{
    public struct FontDescriptor
    {
        /// <summary>
        /// The stub drops every argument, whereas AutoCAD's descriptor keeps them.
        /// </summary>
        public FontDescriptor(string typeFace, bool bold, bool italic, int characterSet, int pitchAndFamily) { }
    }
}
