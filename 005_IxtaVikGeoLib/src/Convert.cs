namespace IxtaVik.GeoLib
{
    using Newtonsoft.Json;
    using System;
    using System.Collections.Generic;
    using System.Xml;

    public static class Convert
    {
        /// <summary>
        /// GeoJSON puts longitude before latitude. For example, (10.5, 52.3) gives
        /// {"type":"Point","coordinates":[10.5,52.3]}.
        /// </summary>
        public static string PointToJson(double xLong, double yLat)
        {
            Dictionary<string, object> dictionary = new Dictionary<string, object>();
            dictionary.Add("type", "Point");
            List<object> list = new List<object>();
            list.Add(xLong);
            list.Add(yLat);
            dictionary.Add("coordinates", list);
            return JsonConvert.SerializeObject(dictionary);
        }

        public static string PolygonToJson(double xLong, double yLat, string xmlString)
        {
            Dictionary<string, object> dictionary = new Dictionary<string, object>();
            dictionary.Add("type", "GeometryCollection");
            List<object> list = new List<object>();
            List<object> list2 = new List<object>();
            list2.Add(xLong);
            list2.Add(yLat);
            list.Add(new { type = "Point", coordinates = list2 });
            List<object> list3 = new List<object>();
            XmlDocument xmlDocument = new XmlDocument();
            // Clearing the resolver stops the parser from fetching external DTDs or entities named
            // in the input.
            xmlDocument.XmlResolver = null;
            xmlDocument.LoadXml(xmlString);
            // DocumentElement is the root element of the document, so a leading XML declaration or
            // comment is skipped and the element holding the coordinates is read.
            XmlNode firstChild = xmlDocument.DocumentElement;
            List<object> list4 = new List<object>();
            if (firstChild.HasChildNodes)
            {
                // Children are read in pairs, longitude first and latitude second, so one position
                // uses two nodes.
                for (int i = 0; i < firstChild.ChildNodes.Count; i += 2)
                {
                    List<double> list5 = new List<double>();
                    // double.Parse follows the current culture, so the decimal separator in the
                    // XML must match it.
                    list5.Add(double.Parse(firstChild.ChildNodes[i].InnerText));
                    list5.Add(double.Parse(firstChild.ChildNodes[i + 1].InnerText));
                    list4.Add(list5);
                }
            }
            // GeoJSON polygon coordinates are a list of rings, so the single outline is wrapped
            // once more. For example, the outline becomes [[[1,2],[3,4],[1,2]]].
            list3.Add(list4);
            list.Add(new { type = "Polygon", coordinates = list3 });
            dictionary.Add("geometries", list);
            return JsonConvert.SerializeObject(dictionary);
        }

        public static string PolylineToJson(double xLong, double yLat, string xmlString)
        {
            Dictionary<string, object> dictionary = new Dictionary<string, object>();
            dictionary.Add("type", "GeometryCollection");
            List<object> list = new List<object>();
            List<object> list2 = new List<object>();
            list2.Add(xLong);
            list2.Add(yLat);
            list.Add(new { type = "Point", coordinates = list2 });
            List<object> list3 = new List<object>();
            XmlDocument xmlDocument = new XmlDocument();
            xmlDocument.XmlResolver = null;
            xmlDocument.LoadXml(xmlString);
            XmlNode firstChild = xmlDocument.DocumentElement;
            if (firstChild.HasChildNodes)
            {
                for (int i = 0; i < firstChild.ChildNodes.Count; i += 2)
                {
                    List<double> list4 = new List<double>();
                    list4.Add(double.Parse(firstChild.ChildNodes[i].InnerText));
                    list4.Add(double.Parse(firstChild.ChildNodes[i + 1].InnerText));
                    list3.Add(list4);
                }
            }
            // A line string takes its positions directly, with no ring nesting.
            list.Add(new { type = "LineString", coordinates = list3 });
            dictionary.Add("geometries", list);
            return JsonConvert.SerializeObject(dictionary);
        }
    }
}
