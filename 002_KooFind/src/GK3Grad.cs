/*
 * Converts between geographic coordinates in radians and 3°-wide transverse Mercator zones.
 * vonLatLon derives a zone number and central meridian from the longitude, can move to the
 * neighbouring zone when Override is set, then hands the projection to transMerc. nachLatLon
 * rebuilds the same projection from the Zone string. Both methods report any failure by returning
 * false with NaN coordinates.
 */
using System;

namespace KooFind
{
    public class GK3Grad
    {
        private Boolean GK_Override = false;
        /// <summary>
        /// Overwritten on every call: vonLatLon stores radians here, nachLatLon stores whole
        /// degrees.
        /// </summary>
        private double Central_Meridian = 0;

        /// <summary>
        /// When true, vonLatLon moves the point into the adjacent zone on its side of the normal
        /// zone's meridian.
        /// </summary>
        public Boolean Override
        {
            get
            {
                return GK_Override;
            }
            set
            {
                GK_Override = value;
            }
        }

        public Boolean vonLatLon(int Ellipsoid, Coordinate3D LatLon, out Coordinate3D rh)
        {
            rh = new Coordinate3D("", double.NaN, double.NaN, double.NaN);
            try
            {
                if (LatLon.E_L_R_Y < -Math.PI || LatLon.E_L_R_Y > Math.PI)
                {
                    throw new Exception();
                }

                // Moves western longitudes into [0, 2π) so the zone formula below only sees
                // non-negative degrees.
                if (LatLon.E_L_R_Y < 0)
                {
                    LatLon.E_L_R_Y = LatLon.E_L_R_Y + GeoParameters.Zwei_PI;
                }

                // Rounds degrees to the nearest multiple of 3. For example, 10.2° gives (10.2 +
                // 1.5) / 3 = 3.9, which truncates to zone 3 with meridian 9°.
                int nZoneNumber = (int)((LatLon.E_L_R_Y * GeoParameters.von_rad[0 /*Grad */] + 1.5) / 3);

                if (nZoneNumber == 0)
                {
                    nZoneNumber = 120;
                }

                Central_Meridian = (nZoneNumber * 3) % 360 * GeoParameters.nach_rad[0 /*Grad */];

                // Example: 10.2° lies east of 9°, so zone 3 becomes zone 4 with meridian 12°.
                if (GK_Override)
                {
                    if (LatLon.E_L_R_Y - Central_Meridian < 0)
                    {
                        nZoneNumber--;
                    }
                    else
                    {
                        nZoneNumber++;
                    }
                }

                // Recomputed from the final zone number, so the projection uses the override zone
                // when one was chosen.
                Central_Meridian = (nZoneNumber * 3) * GeoParameters.nach_rad[0 /*Grad */];

                transMerc UTM = new transMerc(Ellipsoid, 0, Central_Meridian, 500000, 0, 1);

                // The first output lands in E_L_R_Y and the second in N_B_H_X.
                if (!UTM.vonLatLon(LatLon.N_B_H_X, LatLon.E_L_R_Y, out rh.E_L_R_Y, out rh.N_B_H_X))
                {
                    throw new Exception();
                }

                rh.Zone = nZoneNumber.ToString();
                rh.h_Z = LatLon.h_Z;
                return true;
            }
            catch
            {
                rh = new Coordinate3D("", double.NaN, double.NaN, double.NaN);
                return false;
            }
        }

        public Boolean nachLatLon(int Ellipsoid, Coordinate3D rh, out Coordinate3D LatLon)
        {
            LatLon = new Coordinate3D("", double.NaN, double.NaN, double.NaN);
            try
            {
                // int.Parse throws on a null or non-numeric Zone, and the catch turns that into
                // false. Zone "3" gives 9°.
                Central_Meridian = (int.Parse(rh.Zone) * 3) % 360;

                transMerc UTM = new transMerc(Ellipsoid, 0, Central_Meridian * GeoParameters.nach_rad[0 /*Grad */], 500000, 0, 1);

                if (!UTM.nachLatLon(rh.E_L_R_Y, rh.N_B_H_X, out LatLon.N_B_H_X, out LatLon.E_L_R_Y))
                {
                    throw new Exception();
                }

                LatLon.h_Z = rh.h_Z;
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
