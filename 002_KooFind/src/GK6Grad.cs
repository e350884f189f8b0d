/*
 * Converts between geographic coordinates in radians and 6°-wide transverse Mercator zones
 * numbered 1 to 60 eastward from 0°, each centred at zone × 6 − 3 degrees. vonLatLon picks the
 * zone from the longitude, can move it to a neighbour when Override is set, and projects through
 * transMerc. nachLatLon rebuilds the projection from the Zone string. Any exception inside either
 * method yields false and NaN coordinates.
 */
using System;

namespace KooFind
{
    public class GK6Grad
    {
        private Boolean GK_Override = false;
        private double Central_Meridian = 0;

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
            try
            {
                rh = new Coordinate3D("", double.NaN, double.NaN, double.NaN);

                if (LatLon.E_L_R_Y < -Math.PI || LatLon.E_L_R_Y > Math.PI)
                {
                    throw new Exception();
                }

                if (LatLon.E_L_R_Y < 0)
                {
                    LatLon.E_L_R_Y = LatLon.E_L_R_Y + GeoParameters.Zwei_PI;
                }

                // Example: 10.2° gives 10.2 / 6 + 1 = 2.7, which truncates to zone 2 with meridian
                // 9°. 359° gives zone 60 with meridian 357°.
                int nZoneNumber = (int)(LatLon.E_L_R_Y * GeoParameters.von_rad[0 /*Grad */] / 6 + 1);

                // Catches a longitude that reaches 360° after the shift above and folds it back to
                // zone 1.
                if (nZoneNumber > 60)
                {
                    nZoneNumber = 1;
                }

                Central_Meridian = (nZoneNumber * 6 - 3) * GeoParameters.nach_rad[0 /*Grad */];

                // The neighbour wraps around the circle: stepping below 1 gives 60, and stepping
                // above 60 gives 1. For example, 10.2° moves from zone 2 to zone 3, meridian 15°.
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
                    if (nZoneNumber < 1)
                    {
                        nZoneNumber = 60;
                    }
                    if (nZoneNumber > 60)
                    {
                        nZoneNumber = 1;
                    }
                }
                Central_Meridian = (nZoneNumber * 6 - 3) * GeoParameters.nach_rad[0 /*Grad */];

                transMerc UTM = new transMerc(Ellipsoid, 0, Central_Meridian, 500000, 0, 1);

                // Set before projecting, but the catch replaces rh, so a failed projection still
                // returns no zone.
                rh.Zone = nZoneNumber.ToString();

                if (!UTM.vonLatLon(LatLon.N_B_H_X, LatLon.E_L_R_Y, out rh.E_L_R_Y, out rh.N_B_H_X))
                {
                    throw new Exception();
                }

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

                // Kept in degrees here and converted to radians in the constructor call. Zone "2"
                // gives 9°.
                Central_Meridian = int.Parse(rh.Zone) * 6 - 3;

                transMerc UTM =
                    new transMerc(Ellipsoid, 0, Central_Meridian * GeoParameters.nach_rad[0 /*Grad */], 500000, 0, 1);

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
