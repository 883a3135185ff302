// Stand-in for GMap.NET.WindowsForms.Markers (the coloured pin marker of the map control).
using System.Drawing;

namespace GMap.NET.WindowsForms.Markers
{
    public enum GMarkerGoogleType { green }

    /// <summary>A pin of the colour its type names, with its tip on the position.</summary>
    public class GMarkerGoogle : GMapMarker
    {
        private readonly Color color;

        public GMarkerGoogle(PointLatLng p, GMarkerGoogleType type) : base(p)
        {
            color = Color.FromName(type.ToString());
        }

        internal override void Draw(Graphics g, Point p)
        {
            using (Brush b = new SolidBrush(color))
            {
                g.FillPolygon(b, new[] { p, new Point(p.X - 5, p.Y - 10), new Point(p.X + 5, p.Y - 10) });
                g.FillEllipse(b, p.X - 7, p.Y - 22, 14, 14);
            }
            g.DrawEllipse(Pens.Black, p.X - 7, p.Y - 22, 14, 14);
        }
    }
}
