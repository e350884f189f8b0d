/*
 * Checks the Gauss-Krüger 3° and 6° projections and the geocentric conversion against fixed
 * figures. Each test builds a radian input through Grad and converts it with vonLatLon. Round-trip
 * tests feed that output into nachLatLon and compare it with the start. Metres are compared to
 * three decimals, so to the millimetre, and degrees to nine.
 */
using System;
using KooFind;
using Xunit;

// Expected figures come from PROJ (cs2cs, +ellps=bessel +proj=tmerc +k=1 +x_0=500000).
public class KooFindTests
{
    /// <summary>
    /// Index of the Bessel ellipsoid in the GeoParameters.Ellipsoid tables, the same index Program
    /// uses.
    /// </summary>
    const int Bessel = 1;
    static readonly double Rad = Math.PI / 180;

    /// <summary>
    /// Converts degrees to the radians the converters expect; input points carry no zone, so it is
    /// empty.
    /// </summary>
    static Coordinate3D Grad(double breite, double laenge, double hoehe = 0)
    {
        return new Coordinate3D("", breite * Rad, laenge * Rad, hoehe);
    }

    /// <summary>
    /// Both expected eastings lie above the false easting of 500000, so both points are east of
    /// their zone's central meridian.
    /// </summary>
    [Theory]
    [InlineData(false, 49.0, 9.5, "3", 536581.3795, 5429193.1964)]
    [InlineData(true, 49.0, 11.5, "2", 682899.1951, 5432085.0979)]
    public void GaussKrueger_PointForthAndBack(bool sechsGrad, double breite, double laenge, string zone, double rechts, double hoch)
    {
        Coordinate3D gk, back;
        bool hin = sechsGrad ? new GK6Grad().vonLatLon(Bessel, Grad(breite, laenge), out gk)
                             : new GK3Grad().vonLatLon(Bessel, Grad(breite, laenge), out gk);
        Assert.True(hin);
        Assert.Equal(zone, gk.Zone);
        // The expected Rechtswert has no zone prefix; Program adds zone times 1000000 only when
        // printing.
        Assert.Equal(rechts, gk.E_L_R_Y, 3);
        Assert.Equal(hoch, gk.N_B_H_X, 3);
        bool zurueck = sechsGrad ? new GK6Grad().nachLatLon(Bessel, gk, out back)
                                 : new GK3Grad().nachLatLon(Bessel, gk, out back);
        Assert.True(zurueck);
        // The back conversion yields radians, so it is divided by Rad before the comparison in
        // degrees.
        Assert.Equal(breite, back.N_B_H_X / Rad, 9);
        Assert.Equal(laenge, back.E_L_R_Y / Rad, 9);
    }

    /// <summary>
    /// Without Override, 10.4° goes to zone 3 and 10.6° to zone 4. With Override, 10.4° goes to
    /// zone 4, and its easting below 500000 places it west of that zone's meridian.
    /// </summary>
    [Theory]
    [InlineData(false, 10.4, "3", 604461.7233)]
    [InlineData(false, 10.6, "4", null)]
    [InlineData(true, 10.4, "4", 380615.5494)]
    public void GK3_TakesTheNearestZoneOrWithOverrideTheNeighbour(bool uebersteuern, double laenge, string zone, double? rechts)
    {
        GK3Grad gk3 = new GK3Grad();
        gk3.Override = uebersteuern;
        Coordinate3D gk;
        Assert.True(gk3.vonLatLon(Bessel, Grad(48.0, laenge), out gk));
        Assert.Equal(zone, gk.Zone);
        // The 10.6° case passes null because only its zone is checked.
        if (rechts.HasValue) Assert.Equal(rechts.Value, gk.E_L_R_Y, 3);
    }

    [Fact]
    public void GK3_JustWestOfGreenwichIsZone120AroundZero()
    {
        Coordinate3D gk;
        // West of Greenwich the zone number comes out as 120. The easting below 500000 shows the
        // point lies west of the zone meridian, which relies on transMerc wrapping the longitude
        // difference.
        Assert.True(new GK3Grad().vonLatLon(Bessel, Grad(52.0, -0.5), out gk));
        Assert.Equal("120", gk.Zone);
        Assert.Equal(465665.2944, gk.E_L_R_Y, 3);
        Assert.Equal(5762868.7297, gk.N_B_H_X, 3);
    }

    [Fact]
    public void GaussKrueger_LongitudeOutOfRangeFails()
    {
        Coordinate3D gk;
        // 190° is rejected, yet the out point is still set, to an empty zone with NaN coordinates.
        Assert.False(new GK3Grad().vonLatLon(Bessel, Grad(48.0, 190), out gk));
        Assert.Equal("", gk.Zone);
        Assert.True(double.IsNaN(gk.E_L_R_Y));
    }

    [Fact]
    public void GeoZent_ForthAndBack()
    {
        geoZent gz = new geoZent();
        Coordinate3D xyz, back;
        // Geocentric output puts X in N_B_H_X, Y in E_L_R_Y and Z in h_Z; the 300 m height must
        // survive the round trip.
        Assert.True(gz.vonLatLon(Bessel, Grad(49.0, 9.5, 300), out xyz));
        Assert.Equal(4134629.0447, xyz.N_B_H_X, 3);
        Assert.Equal(691899.6119, xyz.E_L_R_Y, 3);
        Assert.Equal(4790298.5543, xyz.h_Z, 3);
        Assert.True(gz.nachLatLon(Bessel, xyz, out back));
        Assert.Equal(49.0, back.N_B_H_X / Rad, 9);
        Assert.Equal(9.5, back.E_L_R_Y / Rad, 9);
        Assert.Equal(300, back.h_Z, 3);
    }

    [Fact]
    public void GeoZent_PoleAndCentre()
    {
        geoZent gz = new geoZent();
        Coordinate3D xyz, back;
        // At the pole the point lies on the rotation axis, so X is zero and Z equals the
        // semi-minor axis.
        Assert.True(gz.vonLatLon(Bessel, Grad(90.0, 0), out xyz));
        Assert.Equal(0, xyz.N_B_H_X, 3);
        Assert.Equal(GeoParameters.Ellipsoid.SemiMinorAxis[Bessel], xyz.h_Z, 3);
        Assert.True(gz.nachLatLon(Bessel, xyz, out back));
        Assert.Equal(Math.PI / 2, back.N_B_H_X, 9);
        Assert.Equal(0, back.h_Z, 3);

        // The earth's centre has no unique latitude. The conversion answers π/2 with a height of
        // minus the semi-minor axis, the distance from the pole down to the centre.
        Assert.True(gz.nachLatLon(Bessel, new Coordinate3D("", 0, 0, 0), out back));
        Assert.Equal(Math.PI / 2, back.N_B_H_X, 12);
        Assert.Equal(-GeoParameters.Ellipsoid.SemiMinorAxis[Bessel], back.h_Z, 3);
    }
}
