// Stand-in for the GMap.NET map providers: each provider is a named singleton the map control
// shows by name (no tiles are fetched).
namespace GMap.NET.MapProviders
{
    /// <summary>A map source; Name is the class name without "Provider" (e.g. "GoogleMap").</summary>
    public abstract class GMapProvider
    {
        /// <summary>
        /// The name comes from the class name minus its 8-letter "Provider" suffix
        /// ("GoogleMapProvider" gives "GoogleMap"), whereas each real GMap.NET provider sets its
        /// own name string.
        /// </summary>
        public string Name
        {
            get { string n = GetType().Name; return n.EndsWith("Provider") ? n.Substring(0, n.Length - 8) : n; }
        }

        public override string ToString()
        {
            return Name;
        }
    }

    /// <summary>Gives each provider class its one Instance.</summary>
    public abstract class GMapProvider<T> : GMapProvider where T : new()
    {
        public static T Instance { get; } = new T();
    }

    public sealed class BingHybridMapProvider : GMapProvider<BingHybridMapProvider> { }
    public sealed class BingMapProvider : GMapProvider<BingMapProvider> { }
    public sealed class BingSatelliteMapProvider : GMapProvider<BingSatelliteMapProvider> { }
    public sealed class GoogleHybridMapProvider : GMapProvider<GoogleHybridMapProvider> { }
    public sealed class GoogleMapProvider : GMapProvider<GoogleMapProvider> { }
    public sealed class GoogleSatelliteMapProvider : GMapProvider<GoogleSatelliteMapProvider> { }
    public sealed class GoogleTerrainMapProvider : GMapProvider<GoogleTerrainMapProvider> { }
    public sealed class OpenCycleLandscapeMapProvider : GMapProvider<OpenCycleLandscapeMapProvider> { }
    public sealed class OpenCycleMapProvider : GMapProvider<OpenCycleMapProvider> { }
    public sealed class OpenCycleTransportMapProvider : GMapProvider<OpenCycleTransportMapProvider> { }
    public sealed class OpenSeaMapHybridProvider : GMapProvider<OpenSeaMapHybridProvider> { }
    public sealed class OpenStreetMapProvider : GMapProvider<OpenStreetMapProvider> { }
    public sealed class OpenStreetMapQuestHybridProvider : GMapProvider<OpenStreetMapQuestHybridProvider> { }
    public sealed class OpenStreetMapQuestProvider : GMapProvider<OpenStreetMapQuestProvider> { }
    public sealed class OpenStreetMapQuestSatteliteProvider : GMapProvider<OpenStreetMapQuestSatteliteProvider> { }
    public sealed class OviHybridMapProvider : GMapProvider<OviHybridMapProvider> { }
    public sealed class OviMapProvider : GMapProvider<OviMapProvider> { }
    public sealed class OviSatelliteMapProvider : GMapProvider<OviSatelliteMapProvider> { }
    public sealed class OviTerrainMapProvider : GMapProvider<OviTerrainMapProvider> { }
    public sealed class WikiMapiaMapProvider : GMapProvider<WikiMapiaMapProvider> { }
}
