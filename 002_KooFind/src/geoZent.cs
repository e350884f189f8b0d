/*
 * Converts between geodetic latitude, longitude and height and Earth-centred Cartesian X, Y, Z on
 * a selectable ellipsoid. Both directions first make sure the cached semi-axes and e² match the
 * requested ellipsoid row. vonLatLon then evaluates closed formulas, while nachLatLon iterates
 * latitude and height until they settle. Failures, including out-of-range angles and bad ellipsoid
 * indices, return false with NaN coordinates.
 */
using System;

namespace KooFind
{
    public class geoZent
    {
        /// <summary>
        /// These defaults equal row 0 of GeoParameters.Ellipsoid to the digits shown, which is why
        /// Ellipsoid starts at 0 and needs no load for that row.
        /// </summary>
        private double geoZent_a = 6378.1370e3;
        private double geoZent_b = 6356.7523141e3;
        private double geoZent_e2 = 0.0066943800230119975;
        private int Ellipsoid = 0;

        /// <summary>
        /// Caches the chosen row so repeated calls with the same ellipsoid skip the table reads. An
        /// index outside 0–3 throws, and the callers turn that into false.
        /// </summary>
        private void SetPara(int ellipsoid)
        {
            if (ellipsoid != this.Ellipsoid)
            {
                this.Ellipsoid = ellipsoid;
                geoZent_a = GeoParameters.Ellipsoid.SemiMajorAxis[ellipsoid];
                geoZent_b = GeoParameters.Ellipsoid.SemiMinorAxis[ellipsoid];
                geoZent_e2 = GeoParameters.Ellipsoid.EccentricitySquared[ellipsoid];
            }
        }

        public bool vonLatLon(int ellipsoid, Coordinate3D LatLon, out Coordinate3D XYZ)
        {
            XYZ = new Coordinate3D("", double.NaN, double.NaN, double.NaN);
            try
            {
                if (ellipsoid != this.Ellipsoid)
                {
                    SetPara(ellipsoid);
                }


                // Latitudes up to π/2000 rad (0.09°) past a pole are snapped onto the pole;
                // anything further out is rejected.
                if (LatLon.N_B_H_X < -Math.PI / 2 && LatLon.N_B_H_X > -Math.PI / 2 - Math.PI / 2000)
                {
                    LatLon.N_B_H_X = -Math.PI / 2;
                }
                else if (LatLon.N_B_H_X > Math.PI / 2 && LatLon.N_B_H_X < Math.PI / 2 + Math.PI / 2000)
                {
                    LatLon.N_B_H_X = Math.PI / 2;
                }
                else if(LatLon.N_B_H_X < -Math.PI / 2 || LatLon.N_B_H_X > Math.PI / 2)
                {
                    throw new Exception();
                }

                // Accepts longitudes in [−π, 2π] and folds the upper part into (−π, π], so 270°
                // becomes −90°.
                if (LatLon.E_L_R_Y < -Math.PI || LatLon.E_L_R_Y > Math.PI * 2)
                {
                    throw new Exception();
                }
                 
                if (LatLon.E_L_R_Y > Math.PI)
                {
                    LatLon.E_L_R_Y = LatLon.E_L_R_Y - (2 * Math.PI);
                }

                double N, sinB, sqrsin, cosB;

                sinB = Math.Sin(LatLon.N_B_H_X);
                cosB = Math.Cos(LatLon.N_B_H_X);

                sqrsin = sinB * sinB;

                N = geoZent_a / Math.Sqrt(1 - geoZent_e2 * sqrsin);

                // Example on row 0: latitude 0, longitude 0 and height 0 give N = a, so X =
                // 6378137, Y = 0 and Z = 0.
                XYZ.N_B_H_X = (N + LatLon.h_Z) * cosB * Math.Cos(LatLon.E_L_R_Y);
                XYZ.E_L_R_Y = (N + LatLon.h_Z) * cosB * Math.Sin(LatLon.E_L_R_Y);
                XYZ.h_Z = (N * (1 - geoZent_e2) + LatLon.h_Z) * sinB;

                return true;
            }
            catch
            {
                XYZ = new Coordinate3D("", double.NaN, double.NaN, double.NaN);
                return false;
            }
        }
        
        public bool nachLatLon(int ellipsoid, Coordinate3D XYZ, out Coordinate3D LatLon)
        {
            LatLon = new Coordinate3D("", double.NaN, double.NaN, double.NaN);
            try
            {
                if (ellipsoid != this.Ellipsoid)
                {
                    SetPara(ellipsoid);
                }

                double p, q, s;
                double FactorF, FactorS, FactorQ;
                double phi_local, pr, pr_new, N, abst, diff;
                int i = 0;
                double tol = 1e-12;
                double tol2 = Math.Pow(tol, 2);
                double max_iterations = 30;

                // p is the distance from the polar axis and q the distance from the centre.
                p = Math.Sqrt(Math.Pow(XYZ.N_B_H_X, 2) + Math.Pow(XYZ.E_L_R_Y, 2));
                q = Math.Sqrt(Math.Pow(XYZ.N_B_H_X, 2) + Math.Pow(XYZ.E_L_R_Y, 2) + Math.Pow(XYZ.h_Z, 2));

                // On the polar axis longitude is undefined and set to 0. At the centre itself the
                // method returns latitude π/2 and height −b without iterating, which also avoids
                // dividing by q = 0.
                if (p / geoZent_a < tol)
                {
                    LatLon.E_L_R_Y = 0;
                    if (q / geoZent_a < tol)
                    {
                        LatLon.N_B_H_X = Math.PI / 2;
                        LatLon.h_Z = -geoZent_b;
                        return true;
                    }
                }
                else
                {
                    LatLon.E_L_R_Y = Math.Atan2(XYZ.E_L_R_Y, XYZ.N_B_H_X);
                }

                s = XYZ.h_Z/q;
                FactorF = p/q;
                // phi_local and pr start as the sine and cosine of a first latitude estimate. The
                // Q factor keeps phi_local² + pr² = 1 on every step.
                FactorQ =
                    1/
                    (Math.Sqrt(1.0 - geoZent_e2*(2.0 - geoZent_e2)* FactorF*FactorF));
                              pr = FactorF*(1 - geoZent_e2)* FactorQ;
                phi_local = s*FactorQ;

                do
                {
                    i += 1;
                    N = geoZent_a/Math.Sqrt(1 - geoZent_e2*phi_local*phi_local);
                    // Height comes from the previous estimate; FactorS = e²N / (N + h) then drives
                    // the next estimate.
                    LatLon.h_Z = p*pr + XYZ.h_Z*phi_local - N*(1 - geoZent_e2*phi_local*phi_local);
                    FactorS = geoZent_e2*N/(N + LatLon.h_Z);
                    FactorQ =   1 /
                        (Math.Sqrt(1.0 - FactorS * (2.0 - FactorS) * FactorF * FactorF));
                    pr_new = FactorF*(1 - FactorS)*FactorQ;
                    abst = s*FactorQ;
                    // diff equals sin(new)cos(old) − cos(new)sin(old), the sine of the latitude
                    // change. The loop stops when diff is within 1e-12 or after 30 passes, and the
                    // method still returns true after 30.
                    diff = abst*pr - pr_new*phi_local;
                    pr = pr_new;
                    phi_local = abst;
                } while (diff * diff > tol2 && i < max_iterations);
                // Example: X = a with Y = Z = 0 gives s = 0, pr = 1, h = 0 and diff = 0 on the
                // first pass, so latitude, longitude and height are all 0. Math.Abs keeps the
                // result within [−π/2, π/2].
                LatLon.N_B_H_X = Math.Atan(abst / Math.Abs(pr_new));
                return true;
            }
            catch 
            {
                LatLon = new Coordinate3D("", double.NaN, double.NaN, double.NaN);
                return false;
            }
        }
    }
}
