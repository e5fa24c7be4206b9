/*
 * These tests check the Lambert conic conversion against the EPSG worked example, both from
 * hand-set radian parameters and from a parsed ESRI .prj under a comma-decimal culture. They check
 * that ReadProjection is false for a missing file or a geographic-only .prj, and that the built-in
 * Kentucky setup gives the same positions as its .prj text. Each .prj is written to a uniquely
 * named temporary file and deleted in a finally block.
 */
using System;
using System.Globalization;
using System.IO;
using System.Threading;
using IxtaVik.GeoLib;
using Xunit;

public class clsEPSG9802Tests
{
    // EPSG Guidance Note 7-2, worked example for method 9802 (NAD27 / Texas South Central):
    // 28°30'N 96°00'W is E = 2963503.91, N = 254759.80 US survey feet.
    const double ExampleE = 2963503.91, ExampleN = 254759.80;

    const string TexasSouthCentralPrj =
        "PROJCS[\"NAD_1927_StatePlane_Texas_South_Central_FIPS_4204\",GEOGCS[\"GCS_North_American_1927\"," +
        "DATUM[\"D_North_American_1927\",SPHEROID[\"Clarke_1866\",6378206.4,294.9786982]],PRIMEM[\"Greenwich\",0.0]," +
        "UNIT[\"Degree\",0.0174532925199433]],PROJECTION[\"Lambert_Conformal_Conic\"],PARAMETER[\"False_Easting\",2000000.0]," +
        "PARAMETER[\"False_Northing\",0.0],PARAMETER[\"Central_Meridian\",-99.0],PARAMETER[\"Standard_Parallel_1\",28.38333333333333]," +
        "PARAMETER[\"Standard_Parallel_2\",30.28333333333333],PARAMETER[\"Latitude_Of_Origin\",27.83333333333333],UNIT[\"Foot_US\",0.3048006096012192]]";

    const string Kentucky1600Prj =
        "PROJCS[\"NAD_1983_StatePlane_Kentucky_FIPS_1600_Feet\",GEOGCS[\"GCS_North_American_1983\"," +
        "DATUM[\"D_North_American_1983\",SPHEROID[\"GRS_1980\",6378137.0,298.257222101]],PRIMEM[\"Greenwich\",0.0]," +
        "UNIT[\"Degree\",0.0174532925199433]],PROJECTION[\"Lambert_Conformal_Conic\"],PARAMETER[\"False_Easting\",4921250.0]," +
        "PARAMETER[\"False_Northing\",3280833.333333333],PARAMETER[\"Central_Meridian\",-85.75],PARAMETER[\"Standard_Parallel_1\",37.08333333333334]," +
        "PARAMETER[\"Standard_Parallel_2\",38.66666666666666],PARAMETER[\"Latitude_Of_Origin\",36.33333333333334],UNIT[\"Foot_US\",0.3048006096012192]]";

    const string Wgs84Prj =
        "GEOGCS[\"GCS_WGS_1984\",DATUM[\"D_WGS_1984\",SPHEROID[\"WGS_1984\",6378137.0,298.257223563]]," +
        "PRIMEM[\"Greenwich\",0.0],UNIT[\"Degree\",0.0174532925199433]]";

    static string WritePrj(string text)
    {
        // A GUID in "N" form keeps parallel tests from sharing or overwriting a file.
        string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".prj");
        File.WriteAllText(path, text);
        return path;
    }

    [Fact]
    public void EpsgExample_ForwardAndReverse_AsTheHiddenButtonSetsItUp()
    {
        // The parameters as frmBuildGseXML's Button1_Click passes them (radians, rounded to 1e-8).
        var tran = new clsEPSG9802();
        tran.SetParameters(0.48578331, -1.72787596, 0.49538262, 0.52854388, 0, 2000000, "foot_us");
        tran.SetEllipsoid("Clarke_1866");
        tran.Lat = 28.5 * Math.PI / 180;
        tran.Lng = -96 * Math.PI / 180;
        tran.Forward();
        // Rounding the angles to 1e-8 rad can move a point by about 1e-8 × 2.09e7 ft of radius ≈
        // 0.2 ft, so half a foot is the tolerance.
        Assert.Equal(ExampleE, tran.X, 0.5);
        Assert.Equal(ExampleN, tran.Y, 0.5);

        tran.X = ExampleE;
        tran.Y = ExampleN;
        tran.Reverse();
        // 2e-6 degrees is about 0.2 m on the ground, which covers the same rounding in the reverse
        // direction.
        Assert.Equal(28.5, tran.Lat, 2e-6);
        Assert.Equal(-96.0, tran.Lng, 2e-6);
    }

    [Fact]
    public void ReadProjection_TakesTheParametersOfAnEsriPrj_InAnyCulture()
    {
        string prj = WritePrj(TexasSouthCentralPrj);
        CultureInfo culture = Thread.CurrentThread.CurrentCulture;
        try
        {
            // A comma-decimal culture must not change how "6378206.4" is read.
            Thread.CurrentThread.CurrentCulture = new CultureInfo("de-DE");
            var tran = new clsEPSG9802();
            Assert.True(tran.ReadProjection(prj));
            Assert.Equal("NAD_1927_StatePlane_Texas_South_Central_FIPS_4204", tran.PrjName);
            tran.X = ExampleE;
            tran.Y = ExampleN;
            tran.Reverse();
            // The .prj carries the angles in full-precision degrees, so the reverse result can be
            // held ten times tighter than with the rounded radians.
            Assert.Equal(28.5, tran.Lat, 1e-7);
            Assert.Equal(-96.0, tran.Lng, 1e-7);
        }
        finally
        {
            // Restoring the culture keeps de-DE from leaking into other tests on the same thread.
            Thread.CurrentThread.CurrentCulture = culture;
            File.Delete(prj);
        }
    }

    [Fact]
    public void ReadProjection_IsFalseForAMissingFileOrAGeographicPrj()
    {
        var tran = new clsEPSG9802();
        // The file does not exist, so File.ReadAllText throws inside ReadProjection and the catch
        // turns that into false.
        Assert.False(tran.ReadProjection(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".prj")));
        string prj = WritePrj(Wgs84Prj);
        try
        {
            // A GEOGCS-only text has no Lambert_Conformal_Conic PROJECTION (and only one UNIT), so
            // it is refused.
            Assert.False(tran.ReadProjection(prj));
        }
        finally
        {
            File.Delete(prj);
        }
    }

    [Fact]
    public void ReadKY1Z_MatchesTheKentuckySingleZonePrj()
    {
        var ky1z = new clsEPSG9802();
        Assert.True(ky1z.ReadKY1Z());
        Assert.Equal("NAD_1983_StatePlane_Kentucky_FIPS_1600_Feet", ky1z.PrjName);
        // The false origin lies at 36°20'N 85°45'W.
        ky1z.X = 4921250.0;
        ky1z.Y = 3280833.333333333;
        ky1z.Reverse();
        // At the false origin dE is 0 and dN equals rF, so r is rF and t is T(lat0); the iteration
        // then returns the origin latitude, and theta 0 returns the central meridian.
        Assert.Equal(36 + 20.0 / 60, ky1z.Lat, 1e-9);
        Assert.Equal(-85.75, ky1z.Lng, 1e-9);

        string prj = WritePrj(Kentucky1600Prj);
        try
        {
            var fromPrj = new clsEPSG9802();
            Assert.True(fromPrj.ReadProjection(prj));
            // The point is arbitrary and away from the origin. ReadKY1Z converts feet with
            // 1200/3937 while the .prj gives 0.3048006096012192, and these agree to about 1e-16,
            // so both objects must give matching results.
            ky1z.X = fromPrj.X = 5300000;
            ky1z.Y = fromPrj.Y = 3900000;
            ky1z.Reverse();
            fromPrj.Reverse();
            Assert.Equal(fromPrj.Lat, ky1z.Lat, 1e-9);
            Assert.Equal(fromPrj.Lng, ky1z.Lng, 1e-9);
        }
        finally
        {
            File.Delete(prj);
        }
    }
}
