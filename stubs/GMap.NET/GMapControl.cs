// Stand-in for GMap.NET.WindowsForms (map control): a control that places overlays of markers
// and polygons on a Web Mercator view at the current position and zoom and paints them simply
// on a plain background (no tiles, no network).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using GMap.NET.MapProviders;

namespace GMap.NET.WindowsForms
{
    public delegate void MarkerEnter(GMapMarker item);

    public delegate void MarkerLeave(GMapMarker item);

    public enum HelperLineOptions { DontShow }

    public enum ScaleModes { Integer }

    public enum MarkerTooltipMode { OnMouseOver, Always }

    /// <summary>The map view. Local coordinates are pixels of the control; Position is at its centre.</summary>
    public class GMapControl : Control
    {
        private const double MaxLat = 85.05112878;
        private PointLatLng position;
        private double zoom;
        private GMapProvider provider;
        private GMapMarker hovered;
        private Point? dragFrom;

        public GMapControl()
        {
            DoubleBuffered = true;
            Overlays = new ObservableCollection<GMapOverlay>();
            Overlays.CollectionChanged += (s, e) =>
            {
                if (e.NewItems != null) foreach (GMapOverlay o in e.NewItems) o.Control = this;
                Invalidate();
            };
        }

        public ObservableCollection<GMapOverlay> Overlays { get; private set; }

        public PointLatLng Position
        {
            get { return position; }
            set { position = value; Invalidate(); }
        }

        /// <summary>Zoom level: the whole world is 256 * 2^Zoom pixels wide. Kept within MinZoom..MaxZoom.</summary>
        public double Zoom
        {
            get { return zoom; }
            set { zoom = Math.Max(MinZoom, Math.Min(MaxZoom, value)); Invalidate(); }
        }

        public int MinZoom { get; set; }
        public int MaxZoom { get; set; } = 25;
        public GMapProvider MapProvider { get { return provider; } set { provider = value; Invalidate(); } }
        public bool CanDragMap { get; set; } = true;
        public MouseButtons DragButton { get; set; } = MouseButtons.Right;
        public MouseWheelZoomType MouseWheelZoomType { get; set; }
        public bool MarkersEnabled { get; set; } = true;
        public bool PolygonsEnabled { get; set; } = true;
        public Color EmptyTileColor { get; set; } = Color.Navy;

        // Tile and rendering settings the designer sets; kept, with no effect here.
        public float Bearing { get; set; }
        public bool GrayScaleMode { get; set; }
        public bool NegativeMode { get; set; }
        public bool RoutesEnabled { get; set; }
        public bool ShowTileGridLines { get; set; }
        public Color SelectedAreaFillColor { get; set; }
        public HelperLineOptions HelperLineOption { get; set; }
        public int LevelsKeepInMemmory { get; set; }
        public int RetryLoadTile { get; set; }
        public ScaleModes ScaleMode { get; set; }

        public event MarkerEnter OnMarkerEnter;
        public event MarkerLeave OnMarkerLeave;

        /// <summary>Place-name search needs a geocoding service; there is none here, so the position stays and NotFound is returned.</summary>
        public GeoCoderStatusCode SetPositionByKeywords(string keys)
        {
            return GeoCoderStatusCode.NotFound;
        }

        /// <summary>
        /// The stub ignores MapProvider and always inverts Web Mercator on a 256-pixel tile grid,
        /// whereas the real control converts through the provider's projection.
        /// </summary>
        public PointLatLng FromLocalToLatLng(int x, int y)
        {
            double cx, cy, size = WorldSize;
            ToWorld(position, out cx, out cy);
            double wx = cx + x - Width / 2.0, wy = cy + y - Height / 2.0;
            double lng = wx / size * 360 - 180;
            double lat = 90 - 360 * Math.Atan(Math.Exp((wy / size - 0.5) * 2 * Math.PI)) / Math.PI;
            return new PointLatLng(lat, lng);
        }

        public Point FromLatLngToLocal(PointLatLng point)
        {
            double cx, cy, px, py;
            ToWorld(position, out cx, out cy);
            ToWorld(point, out px, out py);
            return new Point((int)Math.Round(px - cx + Width / 2.0), (int)Math.Round(py - cy + Height / 2.0));
        }

        private double WorldSize
        {
            get { return 256 * Math.Pow(2, zoom); }
        }

        /// <summary>Web Mercator pixel of a point in the world image at the current zoom.</summary>
        private void ToWorld(PointLatLng p, out double x, out double y)
        {
            double s = Math.Sin(Math.Max(-MaxLat, Math.Min(MaxLat, p.Lat)) * Math.PI / 180);
            x = (p.Lng + 180) / 360 * WorldSize;
            y = (0.5 - Math.Log((1 + s) / (1 - s)) / (4 * Math.PI)) * WorldSize;
        }

        private IEnumerable<GMapMarker> Markers
        {
            get { return MarkersEnabled ? Overlays.SelectMany(o => o.Markers) : Enumerable.Empty<GMapMarker>(); }
        }

        /// <summary>
        /// The stub paints a solid EmptyTileColor background, the provider name and zoom as text,
        /// and then the polygons and markers, whereas the real control draws the provider's map
        /// tiles.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            g.Clear(EmptyTileColor);
            if (provider != null) g.DrawString(provider.Name + "  zoom " + zoom, Font, Brushes.White, 4, 4);
            if (PolygonsEnabled)
                foreach (GMapPolygon poly in Overlays.SelectMany(o => o.Polygons))
                {
                    Point[] pts = poly.Points.Select(FromLatLngToLocal).ToArray();
                    if (pts.Length > 2) { g.FillPolygon(poly.Fill, pts); g.DrawPolygon(poly.Stroke, pts); }
                    else if (pts.Length == 2) g.DrawLines(poly.Stroke, pts);
                }
            foreach (GMapMarker m in Markers)
            {
                Point p = FromLatLngToLocal(m.Position);
                m.Draw(g, p);
                if (m.ToolTip != null && !string.IsNullOrEmpty(m.ToolTipText) && (m.ToolTipMode == MarkerTooltipMode.Always || m == hovered))
                    m.ToolTip.Draw(g, p, Font);
            }
            base.OnPaint(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (CanDragMap && e.Button == DragButton) dragFrom = e.Location;
            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            dragFrom = null;
            base.OnMouseUp(e);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            if (dragFrom.HasValue)
            {
                // The point under the mouse stays under it: the centre moves the other way.
                Position = FromLocalToLatLng(Width / 2 - e.X + dragFrom.Value.X, Height / 2 - e.Y + dragFrom.Value.Y);
                dragFrom = e.Location;
            }
            // The stub hit-tests a fixed box that matches the drawn pin, 8 pixels either side of
            // the point and up to 22 above it, and the last (topmost) marker wins, whereas the
            // real control tests each marker's own local area.
            GMapMarker over = Markers.LastOrDefault(m =>
            {
                Point p = FromLatLngToLocal(m.Position);
                return Math.Abs(p.X - e.X) <= 8 && e.Y <= p.Y && e.Y >= p.Y - 22;
            });
            if (over != hovered) SetHovered(over);
            base.OnMouseMove(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            if (hovered != null) SetHovered(null);
            base.OnMouseLeave(e);
        }

        private void SetHovered(GMapMarker over)
        {
            if (hovered != null) OnMarkerLeave?.Invoke(hovered);
            hovered = over;
            if (over != null) OnMarkerEnter?.Invoke(over);
            Invalidate();
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            if (MouseWheelZoomType == MouseWheelZoomType.MousePositionAndCenter) Position = FromLocalToLatLng(e.X, e.Y);
            Zoom = Math.Round(zoom) + Math.Sign(e.Delta);
            base.OnMouseWheel(e);
        }
    }

    /// <summary>A layer of markers and polygons shown on the control it is added to.</summary>
    public class GMapOverlay
    {
        private GMapControl control;

        public GMapOverlay() : this("")
        {
        }

        public GMapOverlay(string id)
        {
            Id = id;
            Markers = new ObservableCollection<GMapMarker>();
            Polygons = new ObservableCollection<GMapPolygon>();
            Markers.CollectionChanged += (s, e) => control?.Invalidate();
            Polygons.CollectionChanged += (s, e) => control?.Invalidate();
        }

        public string Id { get; private set; }

        public ObservableCollection<GMapMarker> Markers { get; private set; }

        public ObservableCollection<GMapPolygon> Polygons { get; private set; }

        internal GMapControl Control
        {
            set { control = value; }
        }
    }

    /// <summary>A point on the map with an optional tooltip.</summary>
    public abstract class GMapMarker
    {
        protected GMapMarker(PointLatLng pos)
        {
            Position = pos;
        }

        public PointLatLng Position { get; set; }

        public string ToolTipText { get; set; }

        public GMapToolTip ToolTip { get; set; }

        public MarkerTooltipMode ToolTipMode { get; set; }

        /// <summary>Paints the marker with its point at p (control pixels).</summary>
        internal abstract void Draw(Graphics g, Point p);
    }

    /// <summary>Box with the marker's ToolTipText, drawn beside the marker.</summary>
    public class GMapToolTip
    {
        public GMapToolTip(GMapMarker marker)
        {
            Marker = marker;
        }

        public GMapMarker Marker { get; private set; }

        internal void Draw(Graphics g, Point p, Font font)
        {
            SizeF size = g.MeasureString(Marker.ToolTipText, font);
            RectangleF box = new RectangleF(p.X + 10, p.Y - size.Height - 10, size.Width + 6, size.Height + 4);
            g.FillRectangle(Brushes.White, box);
            g.DrawRectangle(Pens.Black, box.X, box.Y, box.Width, box.Height);
            g.DrawString(Marker.ToolTipText, font, Brushes.Black, box.X + 3, box.Y + 2);
        }
    }

    /// <summary>Closed outline through Points, filled with Fill and drawn with Stroke; From/To are its first and last points.</summary>
    public class GMapPolygon
    {
        public GMapPolygon(List<PointLatLng> points, string name)
        {
            Points = points;
            Name = name;
            Fill = new SolidBrush(Color.FromArgb(155, Color.MidnightBlue));
            Stroke = new Pen(Color.MidnightBlue, 5);
        }

        public List<PointLatLng> Points { get; private set; }

        public string Name { get; set; }

        public Brush Fill { get; set; }

        public Pen Stroke { get; set; }

        public PointLatLng? From
        {
            get { return Points.Count > 0 ? Points[0] : (PointLatLng?)null; }
        }

        public PointLatLng? To
        {
            get { return Points.Count > 0 ? Points[Points.Count - 1] : (PointLatLng?)null; }
        }
    }
}
