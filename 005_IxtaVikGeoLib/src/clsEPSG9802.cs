namespace IxtaVik.GeoLib
{
    using System;
    using System.Globalization;
    using System.IO;
    using System.Text.RegularExpressions;

    /// <summary>
    /// EPSG method 9802, Lambert Conformal Conic with two standard parallels, after the formulas of
    /// EPSG Guidance Note 7-2. X and Y are in the linear unit of the projection (US survey feet for
    /// the state-plane .prj texts). Forward reads Lat and Lng in radians; Reverse writes them in
    /// degrees.
    /// </summary>
    public class clsEPSG9802
    {
        private double m_A = 6378137.0;
        private double m_InvF = 298.257222101;
        private double m_Lat0;
        private double m_Lon0;
        private double m_Lat1;
        private double m_Lat2;
        private double m_FE;
        private double m_FN;
        private double m_Unit = 1.0;

        public double X { get; set; }
        public double Y { get; set; }
        public double Lat { get; set; }
        public double Lng { get; set; }
        public string PrjName { get; set; } = "";

        /// <summary>
        /// Angles are in radians, false northing and easting in the named unit ("foot_us", "foot"
        /// or "meter"). For example, NAD27 Texas South Central is (0.48578331, -1.72787596,
        /// 0.49538262, 0.52854388, 0, 2000000, "foot_us").
        /// </summary>
        public void SetParameters(double latOrigin, double lonOrigin, double lat1, double lat2, double falseNorthing, double falseEasting, string unit)
        {
            m_Lat0 = latOrigin;
            m_Lon0 = lonOrigin;
            m_Lat1 = lat1;
            m_Lat2 = lat2;
            m_FN = falseNorthing;
            m_FE = falseEasting;
            switch (unit.ToLowerInvariant())
            {
                case "foot_us": m_Unit = 1200.0 / 3937.0; break;
                case "foot": m_Unit = 0.3048; break;
                default: m_Unit = 1.0; break;
            }
        }

        /// <summary>
        /// Takes the ESRI spheroid names "Clarke_1866", "GRS_1980" and "WGS_1984".
        /// </summary>
        public void SetEllipsoid(string name)
        {
            switch (name.ToLowerInvariant())
            {
                case "clarke_1866": m_A = 6378206.4; m_InvF = 294.9786982; break;
                case "grs_1980": m_A = 6378137.0; m_InvF = 298.257222101; break;
                case "wgs_1984": m_A = 6378137.0; m_InvF = 298.257223563; break;
                default: throw new ArgumentException("Unknown ellipsoid: " + name);
            }
        }

        /// <summary>
        /// Kentucky Single Zone, NAD83, US survey feet (NAD_1983_StatePlane_Kentucky_FIPS_1600_Feet).
        /// </summary>
        public bool ReadKY1Z()
        {
            // 36°20'N and 85°45'W at the origin, standard parallels 37°05'N and 38°40'N; the false
            // origin is 1500000 m east and 1000000 m north.
            double d = Math.PI / 180;
            SetParameters((36 + 20.0 / 60) * d, -85.75 * d, (37 + 5.0 / 60) * d, (38 + 40.0 / 60) * d, 3280833.333333333, 4921250.0, "foot_us");
            SetEllipsoid("GRS_1980");
            PrjName = "NAD_1983_StatePlane_Kentucky_FIPS_1600_Feet";
            return true;
        }

        /// <summary>
        /// Reads a Lambert_Conformal_Conic PROJCS from an ESRI .prj. Returns False, and changes
        /// nothing, when the file is missing or unreadable or holds another projection (a
        /// GEOGCS-only .prj such as GCS_WGS_1984 is already in degrees).
        /// </summary>
        public bool ReadProjection(string prjFile)
        {
            try
            {
                string wkt = File.ReadAllText(prjFile);
                Match projection = Regex.Match(wkt, @"PROJECTION\[""Lambert_Conformal_Conic[^""]*""\]", RegexOptions.IgnoreCase);
                Match spheroid = Regex.Match(wkt, @"SPHEROID\[""[^""]*"",\s*([^,\]]+),\s*([^,\]]+)", RegexOptions.IgnoreCase);
                // The last UNIT of a PROJCS is its linear unit; the one inside GEOGCS is angular.
                MatchCollection units = Regex.Matches(wkt, @"UNIT\[""[^""]*"",\s*([^,\]]+)", RegexOptions.IgnoreCase);
                if (!projection.Success || !spheroid.Success || units.Count < 2) return false;
                double a = Number(spheroid.Groups[1].Value);
                double invF = Number(spheroid.Groups[2].Value);
                double unit = Number(units[units.Count - 1].Groups[1].Value);
                double lat0 = Parameter(wkt, "Latitude_Of_Origin") * Math.PI / 180;
                double lon0 = Parameter(wkt, "Central_Meridian") * Math.PI / 180;
                double lat1 = Parameter(wkt, "Standard_Parallel_1") * Math.PI / 180;
                double lat2 = Parameter(wkt, "Standard_Parallel_2") * Math.PI / 180;
                double fe = Parameter(wkt, "False_Easting");
                double fn = Parameter(wkt, "False_Northing");
                m_A = a; m_InvF = invF; m_Unit = unit;
                m_Lat0 = lat0; m_Lon0 = lon0; m_Lat1 = lat1; m_Lat2 = lat2; m_FE = fe; m_FN = fn;
                PrjName = Regex.Match(wkt, @"PROJCS\[""([^""]*)""").Groups[1].Value;
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Lat and Lng in radians give X and Y.
        /// </summary>
        public void Forward()
        {
            double e = Eccentricity();
            double n, f, rF;
            Cone(e, out n, out f, out rF);
            double r = m_A * f * Math.Pow(T(Lat, e), n);
            double theta = n * (Lng - m_Lon0);
            X = m_FE + r * Math.Sin(theta) / m_Unit;
            Y = m_FN + (rF - r * Math.Cos(theta)) / m_Unit;
        }

        /// <summary>
        /// X and Y give Lat and Lng in degrees.
        /// </summary>
        public void Reverse()
        {
            double e = Eccentricity();
            double n, f, rF;
            Cone(e, out n, out f, out rF);
            double dE = (X - m_FE) * m_Unit;
            double dN = rF - (Y - m_FN) * m_Unit;
            double r = Math.Sign(n) * Math.Sqrt(dE * dE + dN * dN);
            double theta = Math.Atan2(Math.Sign(n) * dE, Math.Sign(n) * dN);
            double t = Math.Pow(r / (m_A * f), 1 / n);
            // Latitude is found by iteration, starting from the sphere's value; a few rounds
            // settle it well below a millimetre.
            double lat = Math.PI / 2 - 2 * Math.Atan(t);
            for (int i = 0; i < 10; i++)
            {
                double es = e * Math.Sin(lat);
                lat = Math.PI / 2 - 2 * Math.Atan(t * Math.Pow((1 - es) / (1 + es), e / 2));
            }
            Lat = lat * 180 / Math.PI;
            Lng = (theta / n + m_Lon0) * 180 / Math.PI;
        }

        private double Eccentricity()
        {
            double flattening = 1 / m_InvF;
            return Math.Sqrt(2 * flattening - flattening * flattening);
        }

        private void Cone(double e, out double n, out double f, out double rF)
        {
            double m1 = M(m_Lat1, e);
            double m2 = M(m_Lat2, e);
            double t1 = T(m_Lat1, e);
            double t2 = T(m_Lat2, e);
            n = (Math.Log(m1) - Math.Log(m2)) / (Math.Log(t1) - Math.Log(t2));
            f = m1 / (n * Math.Pow(t1, n));
            rF = m_A * f * Math.Pow(T(m_Lat0, e), n);
        }

        private static double M(double lat, double e)
        {
            double es = e * Math.Sin(lat);
            return Math.Cos(lat) / Math.Sqrt(1 - es * es);
        }

        private static double T(double lat, double e)
        {
            double es = e * Math.Sin(lat);
            return Math.Tan(Math.PI / 4 - lat / 2) / Math.Pow((1 - es) / (1 + es), e / 2);
        }

        private static double Parameter(string wkt, string name)
        {
            Match match = Regex.Match(wkt, @"PARAMETER\[""" + name + @""",\s*([^\]]+)\]", RegexOptions.IgnoreCase);
            if (!match.Success) throw new FormatException("Missing parameter: " + name);
            return Number(match.Groups[1].Value);
        }

        // The .prj text writes numbers with a point whatever the culture of the computer.
        private static double Number(string text)
        {
            return double.Parse(text.Trim(), CultureInfo.InvariantCulture);
        }
    }
}
