// Stand-in for the GPS receiver: with no arguments (as the keypad's "?" starts it), KooFind reads
// the position "<Breite> <Länge> [Höhe]" from the environment variable KOOFIND_GPS.
using System;
using System.Globalization;
using System.IO;

namespace KooFind
{
    /// <summary>
    /// KooFind &lt;Breite&gt; &lt;Länge&gt; [Höhe]: a position in decimal degrees on the Bessel
    /// ellipsoid, given on the command line in place of a GPS receiver. With no arguments it reads
    /// the same from KOOFIND_GPS. Prints the GK 3° and GK 6° points and the geocentric X/Y/Z,
    /// and appends the GK 3° point as "Rechtswert,Hochwert" to \GPSpunkte.txt, where the keypad's
    /// INS key reads it.
    /// </summary>
    public static class Program
    {
        public static int Main(string[] args)
        {
            CultureInfo inv = CultureInfo.InvariantCulture;
            double breite = 0, laenge = 0, hoehe = 0;
            if (args.Length == 0)
                args = (Environment.GetEnvironmentVariable("KOOFIND_GPS") ?? "").Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
            if (args.Length < 2 || args.Length > 3
                || !double.TryParse(args[0], NumberStyles.Float, inv, out breite)
                || !double.TryParse(args[1], NumberStyles.Float, inv, out laenge)
                || (args.Length == 3 && !double.TryParse(args[2], NumberStyles.Float, inv, out hoehe)))
            {
                Console.Error.WriteLine("Aufruf: KooFind <Breite> <Länge> [Höhe]   (Grad, Bessel)");
                return 1;
            }
            int bessel = 1;
            double rad = GeoParameters.nach_rad[0 /*Grad */];
            Coordinate3D gk3, gk6, xyz;
            if (!new GK3Grad().vonLatLon(bessel, new Coordinate3D("", breite * rad, laenge * rad, hoehe), out gk3)
                || !new GK6Grad().vonLatLon(bessel, new Coordinate3D("", breite * rad, laenge * rad, hoehe), out gk6)
                || !new geoZent().vonLatLon(bessel, new Coordinate3D("", breite * rad, laenge * rad, hoehe), out xyz))
            {
                Console.Error.WriteLine("Position außerhalb des gültigen Bereichs");
                return 1;
            }
            string rechts = (int.Parse(gk3.Zone) * 1000000 + gk3.E_L_R_Y).ToString("0.000", inv);
            string hoch = gk3.N_B_H_X.ToString("0.000", inv);
            Console.WriteLine("GK 3°: Zone {0}  Rechtswert {1}  Hochwert {2}", gk3.Zone, rechts, hoch);
            Console.WriteLine(string.Format(inv, "GK 6°: Zone {0}  Rechtswert {1:0.000}  Hochwert {2:0.000}", gk6.Zone, gk6.E_L_R_Y, gk6.N_B_H_X));
            Console.WriteLine(string.Format(inv, "Geozentrisch: X {0:0.000}  Y {1:0.000}  Z {2:0.000}", xyz.N_B_H_X, xyz.E_L_R_Y, xyz.h_Z));
            File.AppendAllText("\\GPSpunkte.txt", rechts + "," + hoch + Environment.NewLine);
            return 0;
        }
    }
}
