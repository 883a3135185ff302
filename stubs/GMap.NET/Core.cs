// Stand-in for GMap.NET.Core (map library): the geographic point, access mode and helper types
// CalviMex's frmGoogleMaps uses. No tiles, no network.
namespace GMap.NET
{
    /// <summary>A latitude/longitude pair in degrees (WGS84).</summary>
    public struct PointLatLng
    {
        public PointLatLng(double lat, double lng)
        {
            Lat = lat;
            Lng = lng;
        }

        public double Lat { get; set; }

        public double Lng { get; set; }

        public override string ToString()
        {
            return "{Lat=" + Lat + ", Lng=" + Lng + "}";
        }
    }

    /// <summary>Where map tiles would come from. Kept only as a setting: this stand-in loads no tiles.</summary>
    public enum AccessMode { ServerOnly, ServerAndCache, CacheOnly }

    /// <summary>Library-wide settings, reached as Singleton(Of GMaps).Instance.</summary>
    public class GMaps
    {
        public AccessMode Mode { get; set; }
    }

    /// <summary>One shared instance of T per program.</summary>
    public class Singleton<T> where T : new()
    {
        public static T Instance { get; } = new T();
    }

    /// <summary>How the mouse wheel zooms: around the mouse position (moving it to the centre) or around the view centre.</summary>
    public enum MouseWheelZoomType { MousePositionAndCenter, ViewCenter }

    /// <summary>Result of a place-name search.</summary>
    public enum GeoCoderStatusCode { Success, NotFound }
}
