using System;

namespace KooFind
{
    /// <summary>
    /// A point with a zone: north/latitude/Hochwert/X, east/longitude/Rechtswert/Y and
    /// height/Z. The fields are public so that they can be passed as out arguments.
    /// </summary>
    public class Coordinate3D
    {
        public String Zone;
        public double N_B_H_X;
        public double E_L_R_Y;
        public double h_Z;

        public Coordinate3D(String zone, double n_B_H_X, double e_L_R_Y, double h_z)
        {
            Zone = zone;
            N_B_H_X = n_B_H_X;
            E_L_R_Y = e_L_R_Y;
            h_Z = h_z;
        }
    }
}
