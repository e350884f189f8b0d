/*
 * Projects latitude and longitude to transverse Mercator easting and northing and back. It uses
 * series expansions in the longitude difference and a meridian arc series with coefficients from
 * GeoParameters.Ellipsoid. The constructor fixes one ellipsoid and the zone parameters. Both
 * directions share Meridianbogen, which also gives the arc to Origin_Latitude, so northings count
 * from that latitude. Each conversion returns false when a result is NaN or infinite, with the out
 * values still set.
 */
using System;

namespace KooFind
{
    /// <summary>
    /// Transverse Mercator (Gauss-Krüger) projection on one ellipsoid of GeoParameters.Ellipsoid.
    /// Angles are in radians, eastings and northings in metres.
    /// </summary>
    public class transMerc
    {
        private readonly int Ellipsoid;
        private readonly double Origin_Latitude, Central_Meridian, False_Easting, False_Northing, Scale_Factor;
        /// <summary>
        /// Semi-major axis and first and second eccentricity squared, read once from the tables at
        /// the ellipsoid index.
        /// </summary>
        private readonly double a, e2, ep2;

        public transMerc(int ellipsoid, double originLatitude, double centralMeridian,
                         double falseEasting, double falseNorthing, double scaleFactor)
        {
            Ellipsoid = ellipsoid;
            Origin_Latitude = originLatitude;
            Central_Meridian = centralMeridian;
            False_Easting = falseEasting;
            False_Northing = falseNorthing;
            Scale_Factor = scaleFactor;
            a = GeoParameters.Ellipsoid.SemiMajorAxis[ellipsoid];
            e2 = GeoParameters.Ellipsoid.EccentricitySquared[ellipsoid];
            ep2 = GeoParameters.Ellipsoid.SecondEccentricitySquared[ellipsoid];
        }

        /// <summary>
        /// Length of the meridian arc from the equator to latitude phi.
        /// </summary>
        private double Meridianbogen(double phi)
        {
            // A series in sines of even multiples of phi, odd in phi, so a southern latitude gives
            // a negative arc and zero gives zero.
            return GeoParameters.Ellipsoid.ArcCoefficientA[Ellipsoid] * phi
                   - GeoParameters.Ellipsoid.ArcCoefficientB[Ellipsoid] * Math.Sin(2 * phi)
                   + GeoParameters.Ellipsoid.ArcCoefficientC[Ellipsoid] * Math.Sin(4 * phi)
                   - GeoParameters.Ellipsoid.ArcCoefficientD[Ellipsoid] * Math.Sin(6 * phi)
                   + GeoParameters.Ellipsoid.ArcCoefficientE[Ellipsoid] * Math.Sin(8 * phi);
        }

        /// <summary>
        /// Wrapping example: with Central_Meridian 2π and Longitude -0.5°, the difference of
        /// -360.5° leaves -0.5° after the remainder.
        /// </summary>
        public bool vonLatLon(double Latitude, double Longitude, out double Easting, out double Northing)
        {
            // The longitude difference is taken into -π..π, so a central meridian of 2π serves
            // like one of 0.
            double l = Math.IEEERemainder(Longitude - Central_Meridian, GeoParameters.Zwei_PI);
            double sinB = Math.Sin(Latitude), cosB = Math.Cos(Latitude);
            double t = Math.Tan(Latitude), t2 = t * t;
            // eta2 is the second eccentricity squared scaled by cos² of the latitude, and N is the
            // radius of curvature in the prime vertical; both feed every term below.
            double eta2 = ep2 * cosB * cosB;
            double N = a / Math.Sqrt(1 - e2 * sinB * sinB);
            // A, the longitude difference times cos latitude, is the small quantity in whose
            // powers both series run: up to A^7 for the easting and A^8 for the northing.
            double A = l * cosB, A2 = A * A;

            Easting = False_Easting + Scale_Factor * N * A *
                      (1 + A2 / 6 * ((1 - t2 + eta2)
                      + A2 / 20 * ((5 - 18 * t2 + t2 * t2 + 14 * eta2 - 58 * t2 * eta2)
                      + A2 / 42 * (61 - 479 * t2 + 179 * t2 * t2 - t2 * t2 * t2))));
            // Northing is the scaled arc from Origin_Latitude plus a correction for the distance
            // from the central meridian; on that meridian A is zero and only the arc difference
            // remains.
            Northing = False_Northing + Scale_Factor *
                       (Meridianbogen(Latitude) - Meridianbogen(Origin_Latitude) + N * t * A2 / 2 *
                       (1 + A2 / 12 * ((5 - t2 + 9 * eta2 + 4 * eta2 * eta2)
                       + A2 / 30 * ((61 - 58 * t2 + t2 * t2 + 270 * eta2 - 330 * t2 * eta2)
                       + A2 / 56 * (1385 - 3111 * t2 + 543 * t2 * t2 - t2 * t2 * t2)))));
            // Only non-finite outputs count as failure; no bound on the longitude difference is
            // checked here.
            return !double.IsNaN(Easting) && !double.IsInfinity(Easting)
                   && !double.IsNaN(Northing) && !double.IsInfinity(Northing);
        }

        public bool nachLatLon(double Easting, double Northing, out double Latitude, out double Longitude)
        {
            // The footpoint latitude is the one whose meridian arc equals the northing.
            double M = (Northing - False_Northing) / Scale_Factor + Meridianbogen(Origin_Latitude);
            // The start value divides the arc by the linear coefficient alone. Each pass adds the
            // residual arc over that coefficient, ending after 20 passes or once the step is below
            // 1e-14 radians.
            double phi = M / GeoParameters.Ellipsoid.ArcCoefficientA[Ellipsoid];
            for (int i = 0; i < 20; i++)
            {
                double d = (M - Meridianbogen(phi)) / GeoParameters.Ellipsoid.ArcCoefficientA[Ellipsoid];
                phi += d;
                if (Math.Abs(d) < 1e-14) break;
            }
            double sinB = Math.Sin(phi), cosB = Math.Cos(phi);
            double t = Math.Tan(phi), t2 = t * t;
            double eta2 = ep2 * cosB * cosB;
            double N = a / Math.Sqrt(1 - e2 * sinB * sinB);
            // y, the easting offset divided by the scale factor and by N at the footpoint
            // latitude, plays the role A has in the forward direction.
            double y = (Easting - False_Easting) / (Scale_Factor * N), y2 = y * y;

            Latitude = phi - t * (1 + eta2) * y2 / 2 *
                       (1 - y2 / 12 * ((5 + 3 * t2 + eta2 - 9 * eta2 * t2 - 4 * eta2 * eta2)
                       - y2 / 30 * ((61 + 90 * t2 + 45 * t2 * t2 + 46 * eta2 - 252 * t2 * eta2 - 90 * t2 * t2 * eta2)
                       - y2 / 56 * (1385 + 3633 * t2 + 4095 * t2 * t2 + 1575 * t2 * t2 * t2))));
            // Central_Meridian is added as stored, with no reduction of the result into -π..π.
            Longitude = Central_Meridian + y / cosB *
                        (1 - y2 / 6 * ((1 + 2 * t2 + eta2)
                        - y2 / 20 * ((5 + 28 * t2 + 24 * t2 * t2 + 6 * eta2 + 8 * t2 * eta2)
                        - y2 / 42 * (61 + 662 * t2 + 1320 * t2 * t2 + 720 * t2 * t2 * t2))));
            return !double.IsNaN(Latitude) && !double.IsInfinity(Latitude)
                   && !double.IsNaN(Longitude) && !double.IsInfinity(Longitude);
        }
    }
}
