// Stand-in for Microsoft.VisualBasic.PowerPacks (VB PowerPacks line and shape controls):
// a ShapeContainer control that hosts shapes and paints its LineShapes as lines.
using System.Collections.ObjectModel;
using System.Drawing;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.PowerPacks
{
    /// <summary>A shape drawn by its ShapeContainer.</summary>
    public abstract class Shape
    {
        public string Name { get; set; }

        internal ShapeContainer Parent { get; set; }

        internal abstract void Draw(Graphics g);
    }

    /// <summary>Straight line from (X1, Y1) to (X2, Y2), in the container's coordinates.</summary>
    public class LineShape : Shape
    {
        private int x1, y1, x2, y2;

        public int X1 { get { return x1; } set { x1 = value; Parent?.Invalidate(); } }
        public int Y1 { get { return y1; } set { y1 = value; Parent?.Invalidate(); } }
        public int X2 { get { return x2; } set { x2 = value; Parent?.Invalidate(); } }
        public int Y2 { get { return y2; } set { y2 = value; Parent?.Invalidate(); } }

        internal override void Draw(Graphics g)
        {
            g.DrawLine(Pens.Black, x1, y1, x2, y2);
        }
    }

    /// <summary>Control that holds the shapes of a form or panel and paints them.</summary>
    public class ShapeContainer : Control
    {
        public ShapeContainer()
        {
            Shapes = new ShapeCollection(this);
        }

        public ShapeCollection Shapes { get; private set; }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            foreach (Shape s in Shapes) s.Draw(e.Graphics);
        }
    }

    public class ShapeCollection : Collection<Shape>
    {
        private readonly ShapeContainer owner;

        internal ShapeCollection(ShapeContainer owner)
        {
            this.owner = owner;
        }

        public void AddRange(Shape[] shapes)
        {
            foreach (Shape s in shapes) Add(s);
        }

        protected override void InsertItem(int index, Shape item)
        {
            item.Parent = owner;
            base.InsertItem(index, item);
            owner.Invalidate();
        }
    }
}
