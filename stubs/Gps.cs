// Stand-in for the GPS device library (namespace Microsoft.WindowsMobile.Samples.Location): only
// the members the programs call. Fixes come from the text file named by the environment variable
// GPS_TRACK, one a line, lines starting with '#' skipped:
//   latitude,longitude,altitude,speed,heading,pdop,snr snr snr ...
// Speed is in knots; the last field lists the signal strengths of the satellites in view. An empty
// field marks that value as not valid. GPS_INTERVAL_MS sets the time between fixes (default 1000).
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Threading;

namespace Microsoft.WindowsMobile.Samples.Location
{
    public delegate void LocationChangedEventHandler(object sender, LocationChangedEventArgs args);
    public delegate void DeviceStateChangedEventHandler(object sender, DeviceStateChangedEventArgs args);

    public class Satellite
    {
        public int SignalStrength { get; set; }
    }

    public class GpsDeviceState
    {
        public GpsDeviceState(string friendlyName) { FriendlyName = friendlyName; }
        public string FriendlyName { get; private set; }
    }

    public class GpsPosition
    {
        public double Latitude { get; set; }
        public bool LatitudeValid { get; set; }
        public double Longitude { get; set; }
        public double EllipsoidAltitude { get; set; }
        /// <summary>The track gives one altitude; it stands for both altitudes.</summary>
        public double SeaLevelAltitude { get; set; }
        public double Speed { get; set; }
        public bool SpeedValid { get; set; }
        public double Heading { get; set; }
        public double PositionDilutionOfPrecision { get; set; }
        public bool PositionDilutionOfPrecisionValid { get; set; }
        public int SatelliteCount { get; set; }
        public bool SatelliteCountValid { get; set; }
        public DateTime Time { get; set; }
        Satellite[] satellitesInView;

        public Satellite[] GetSatellitesInView() { return satellitesInView; }

        /// <summary>Reads one track line; see the top of this file for its fields.</summary>
        public static GpsPosition Parse(string line)
        {
            string[] f = line.Split(',');
            var p = new GpsPosition { Time = DateTime.UtcNow };
            double v;
            p.LatitudeValid = Field(f, 0, out v); p.Latitude = v;
            Field(f, 1, out v); p.Longitude = v;
            Field(f, 2, out v); p.EllipsoidAltitude = v; p.SeaLevelAltitude = v;
            p.SpeedValid = Field(f, 3, out v); p.Speed = v;
            Field(f, 4, out v); p.Heading = v;
            p.PositionDilutionOfPrecisionValid = Field(f, 5, out v); p.PositionDilutionOfPrecision = v;
            string snr = f.Length > 6 ? f[6].Trim() : "";
            p.SatelliteCountValid = snr.Length > 0;
            p.satellitesInView = snr.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries)
                .Select(s => new Satellite { SignalStrength = int.Parse(s, CultureInfo.InvariantCulture) }).ToArray();
            p.SatelliteCount = p.satellitesInView.Length;
            return p;
        }

        static bool Field(string[] f, int i, out double value)
        {
            value = 0;
            return i < f.Length && f[i].Trim().Length > 0
                && double.TryParse(f[i].Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out value);
        }
    }

    public class LocationChangedEventArgs : EventArgs
    {
        public LocationChangedEventArgs(GpsPosition position) { Position = position; }
        public GpsPosition Position { get; private set; }
    }

    public class DeviceStateChangedEventArgs : EventArgs
    {
        public DeviceStateChangedEventArgs(GpsDeviceState deviceState) { DeviceState = deviceState; }
        public GpsDeviceState DeviceState { get; private set; }
    }

    public class Gps
    {
        public event LocationChangedEventHandler LocationChanged;
        public event DeviceStateChangedEventHandler DeviceStateChanged;

        ManualResetEvent stop;

        public bool Opened { get; private set; }

        /// <summary>
        /// Raises DeviceStateChanged on the calling thread, then plays the track on a background
        /// thread until its end or Close.
        /// </summary>
        public void Open()
        {
            if (Opened) return;
            string track = Environment.GetEnvironmentVariable("GPS_TRACK");
            string[] lines = string.IsNullOrEmpty(track) ? new string[0]
                : File.ReadAllLines(track).Where(l => l.Trim().Length > 0 && !l.StartsWith("#")).ToArray();
            int interval;
            if (!int.TryParse(Environment.GetEnvironmentVariable("GPS_INTERVAL_MS"), out interval)) interval = 1000;
            Opened = true;
            stop = new ManualResetEvent(false);
            DeviceStateChanged?.Invoke(this, new DeviceStateChangedEventArgs(
                new GpsDeviceState(string.IsNullOrEmpty(track) ? "GPS stand-in (no track)" : "GPS stand-in: " + track)));
            ManualResetEvent stopped = stop;
            var thread = new Thread(() =>
            {
                foreach (string line in lines)
                {
                    if (stopped.WaitOne(interval)) return;
                    LocationChanged?.Invoke(this, new LocationChangedEventArgs(GpsPosition.Parse(line)));
                }
            }) { IsBackground = true, Name = "GPS stand-in" };
            thread.Start();
        }

        /// <summary>Stops the track; it does not wait, as a fix may be waiting for the caller's thread.</summary>
        public void Close()
        {
            if (stop != null) stop.Set();
            Opened = false;
        }
    }
}
