/*
 * Holds shared numeric tables for the coordinate conversions: angle-unit factors, rounding
 * helpers, and per-datum and per-ellipsoid constants stored as parallel arrays. One integer
 * selects a datum or ellipsoid by indexing every array of its class, so all arrays in a class must
 * keep the same length and order. Datum.Ellipsoid links each datum row to a row of the Ellipsoid
 * arrays, and geoZent reads its semi-axes and e² from those rows.
 */
using System;

namespace KooFind
{
    public class GeoParameters
    {
        public const double PI = Math.PI; //3.14159265358979;
        /// <summary>
        /// Quarter and full turn in radians. Zwei_PI is the shift the zone classes use to move a
        /// negative longitude into [0, 2π).
        /// </summary>
        public const double PI_Halbe = PI / 2;
        public const double Zwei_PI = PI * 2;
        /// <summary>
        /// Unit tables share one index: 0 = degrees, 1 = gon (63.66… = 200/π), 2 = mils (6400 per
        /// circle), 3 = radians. nach_rad converts to radians, von_rad converts from
        /// radians; each entry is the reciprocal of the other.
        /// </summary>
        public static double[] nach_rad = new double[] { (PI / 180), (1 / 63.66197723675813), PI / 3200, 1 };
        /// <summary>
        /// GK3Grad and GK6Grad read only index 0, for degrees. For example, 9 × nach_rad[0] ≈
        /// 0.15708 rad, and 0.15708 × von_rad[0] ≈ 9°.
        /// </summary>
        public static double[] von_rad = new double[] { (180 / PI), 63.66197723675813, 3200 / PI, 1 };

        /// <summary>
        /// Rounds halves toward positive infinity rather than to even: 2.5 gives 3, and −2.5 gives
        /// −2 because Math.Floor(−2.0) is −2.
        /// </summary>
        public static int Round(double input)
        {
            return (int)Math.Floor(input + 0.5);
        }

        /// <summary>
        /// Scales by 10^NachKomma, rounds half up and scales back. For example, 3.14159 with 2
        /// gives Floor(314.159 + 0.5) / 100 = 3.14. Binary floating point can leave tiny residues
        /// in the result.
        /// </summary>
        public static double Round(double input, int NachKomma)
        {
            return Math.Floor(input * Math.Pow(10, NachKomma) + 0.5) / Math.Pow(10, NachKomma);
        }

        /// <summary>
        /// Each row describes one datum through a name, three translations, three rotations, a
        /// scale term and an ellipsoid index. Every array must stay in the same order as
        /// Bezeichnung.
        /// </summary>
        public class Datum
        {
            /// <summary>
            /// Display names only. Several rows share the same label and are told apart by index,
            /// not by name.
            /// </summary>
            public static readonly String[] Bezeichnung = {"ETRS89(WGS84)",
                                                              "DHDN(D gesamt)",
                                                              "DHDN(D west)",
                                                              "DHDN(D west)",
                                                              "DHDN(D west)",
                                                              "RD83(Sachsen)",
                                                              "PD83(Thueringen)",
                                                              "42/83(D ost)",
                                                              "ED50(Mitteleuropa)"};

            /// <summary>
            /// Row 0 is zero in every parameter array, so it acts as the identity.
            /// </summary>
            public static readonly double[] TranslationX = {0,
                                                     598.10,
                                                     590.50,
                                                     584.80,
                                                     597.10,
                                                     612.40,
                                                     599.40,
                                                     24.9,
                                                     -87};

            public static readonly double[] TranslationY = {0,
                                                     73.70,
                                                     69.50,
                                                     67.00,
                                                     71.40,
                                                     77.00,
                                                     72.40,
                                                     -126.4,
                                                     -96};

            public static readonly double[] TranslationZ = {0,
                                                     418.20,
                                                     411.60,
                                                     400.30,
                                                     412.10,
                                                     440.20,
                                                     419.20,
                                                     -93.2,
                                                     -120};

            /// <summary>
            /// Rotations are small values applied at the same row index as the translations. Row 8
            /// keeps only translations, with all rotations and scale set to zero.
            /// </summary>
            public static readonly double[] RotationX = {0,
                                                     0.000000979323635841263,
                                                     -0.00000385911690163191,
                                                     0.000000509054365165013,
                                                     0.00000433423430911925,
                                                     -0.000000261799387799149,
                                                     -0.000000305432619099008,
                                                     -0.000000305432619099008,
                                                     0};

            public static readonly double[] RotationY = {0,
                                                     0.000000218166156499291,
                                                     -0.000000252103114176959,
                                                     0.0000000630257785442397,
                                                     0.000000329673303154484,
                                                     0.000000276343798232436,
                                                     -0.000000106659009844098,
                                                     -0.00000119748979234055,
                                                     0};

            public static readonly double[] RotationZ = {0,
                                                     -0.0000119021758712391,
                                                     -0.0000174581406567544,
                                                     -0.0000115288693367848,
                                                     -0.00000757763783574205,
                                                     -0.0000135602386606337,
                                                     -0.0000132014765366127,
                                                     -0.00000019877360925491,
                                                     0};

            public static readonly double[] ScaleFactor = {0,
                                                    0.0000067,
                                                    0.0000083,
                                                    0.00001029,
                                                    0.00000758,
                                                    0.00000255,
                                                    0.00000646,
                                                    0.00000101,
                                                    0};

            /// <summary>
            /// Index into the GeoParameters.Ellipsoid arrays. Row 0 uses 0, rows 1–6 use 1, row 7
            /// uses 2 and row 8 uses 3. Every value must stay below the length of those arrays,
            /// which is 4.
            /// </summary>
            public static readonly int[] Ellipsoid = {0,
                                                         1,
                                                         1,
                                                         1,
                                                         1,
                                                         1,
                                                         1,
                                                         2,
                                                         3};
        }

        /// <summary>
        /// Four ellipsoids indexed 0 to 3. Each derived array must agree with the axis arrays in
        /// the same row.
        /// </summary>
        public class Ellipsoid
        {
            /// <summary>
            /// Names for display; the numeric arrays below are looked up by the same index.
            /// </summary>
            public static readonly String[] Bezeichnung = new String[] {"GRS1980(WGS84)",
                                                                           "Bessel1841",
                                                                           "Krassowsky1940",
                                                                           "International1924"};

            public static readonly double[] SemiMajorAxis = { 6378137.0000000000,
                                                     6377397.1550000000,
                                                     6378245.0000000000,
                                                     6378388.0000000000};

            public static readonly double[] SemiMinorAxis = { 6356752.3141400000,
                                                     6356078.9628217500,
                                                     6356863.0187730500,
                                                     6356911.9461279500};

            /// <summary>
            /// Derived as (a − b) / a. Row 0 gives (6378137 − 6356752.31414) / 6378137 ≈ 0.0033528.
            /// </summary>
            public static readonly double[] Flattening = { 0.00335281068123811,
                                                     0.0033427731816161,
                                                     0.00335232986925914,
                                                     0.00336700336700337};

            /// <summary>
            /// Equals f(2 − f). For row 0, 0.00335281 × 1.99664719 ≈ 0.0066944. geoZent loads this
            /// value as e².
            /// </summary>
            public static readonly double[] EccentricitySquared = { 0.006694380023012,
                                                      0.00667437223068847,
                                                      0.00669342162296594,
                                                      0.00672267002233332};

            /// <summary>
            /// Equals e² / (1 − e²). For row 0, 0.006694380 / 0.993305620 ≈ 0.0067395.
            /// </summary>
            public static readonly double[] SecondEccentricitySquared = { 0.00673949677559167,
                                                       0.00671921879804607,
                                                       0.00673852541468349,
                                                       0.00676817019722425};

            /// <summary>
            /// Per-ellipsoid series coefficients kept in the same row order as the axes. They are
            /// stored values, so changing a or b does not update them.
            /// </summary>
            public static readonly double[] ArcCoefficientA = { 6367449.1457708700,
                                                      6366742.5202358200,
                                                      6367558.4968749800,
                                                      6367654.5000575800};

            public static readonly double[] ArcCoefficientB = { 16038.508741860700,
                                                      15988.638531874000,
                                                      16036.480269414000,
                                                      16107.034678499600};

            public static readonly double[] ArcCoefficientC = { 16.832613428869600,
                                                      16.729953898426400,
                                                      16.828066884781600,
                                                      16.976210953693900};

            public static readonly double[] ArcCoefficientD = { 0.021984404459012100,
                                                      0.021784800892777100,
                                                      0.021975309272331900,
                                                      0.022265965139140600};

            public static readonly double[] ArcCoefficientE = { 0.0000311483716692998,
                                                      0.0000307730071226879,
                                                      0.0000311131012766326,
                                                      0.0000316810645773575};
            

            /// <summary>
            /// Stored per row like the coefficients above, not recomputed from the axes.
            /// </summary>
            public static readonly double[] MeanRadius = { 6371007.18104735,
                                                      6370289.51028982,
                                                      6371116.08302042,
                                                      6371227.71150119};
        }
    }
}
