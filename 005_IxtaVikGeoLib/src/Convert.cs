/*
 * Builds GeoJSON-shaped JSON strings with Newtonsoft.Json. One method emits a lone Point from a
 * longitude/latitude pair. The other two emit a GeometryCollection that pairs that Point with a
 * Polygon or LineString. Those methods read positions from an XML string: the root element's
 * children are taken two at a time as x then y. The methods share no state and can be called in
 * any order.
 */
namespace IxtaVik.GeoLib
{
    using Newtonsoft.Json;
    using System;
    using System.Collections.Generic;
    using System.Xml;

    public static class Convert
    {
        /// <summary>
        /// Longitude comes first, so (10.5, 47.2) serializes as
        /// {"type":"Point","coordinates":[10.5,47.2]}.
        /// </summary>
        public static string PointToJson(double xLong, double yLat)
        {
            Dictionary<string, object> point = new Dictionary<string, object>();
            point.Add("type", "Point");
            List<object> coordinates = new List<object>();
            coordinates.Add(xLong);
            coordinates.Add(yLat);
            point.Add("coordinates", coordinates);
            return JsonConvert.SerializeObject(point);
        }

        public static string PolygonToJson(double xLong, double yLat, string xmlString)
        {
            Dictionary<string, object> collection = new Dictionary<string, object>();
            collection.Add("type", "GeometryCollection");
            List<object> geometries = new List<object>();
            List<object> pointCoordinates = new List<object>();
            pointCoordinates.Add(xLong);
            pointCoordinates.Add(yLat);
            // Anonymous objects serialize with their property names as written, giving the same
            // "type"/"coordinates" keys as the dictionary form.
            geometries.Add(new { type = "Point", coordinates = pointCoordinates });
            List<object> rings = new List<object>();
            XmlDocument xmlDocument = new XmlDocument();
            // With no resolver, LoadXml does not fetch external DTDs or entities. Malformed XML
            // throws XmlException before any JSON is built.
            xmlDocument.XmlResolver = null;
            xmlDocument.LoadXml(xmlString);
            // DocumentElement is the root element of the document, so a leading XML declaration or
            // comment is skipped and the element holding the coordinates is read.
            XmlNode coordinatesElement = xmlDocument.DocumentElement;
            // All pairs go into one ring in document order, and no closing position is appended.
            // Children 0,0,1,0,1,1 give coordinates [[[0,0],[1,0],[1,1]]]; with no children the
            // result is [[]].
            List<object> ring = new List<object>();
            if (coordinatesElement.HasChildNodes)
            {
                // Precondition: the root needs an even number of children, each holding numeric
                // text. Each step of two consumes child i as x and child i+1 as y.
                for (int i = 0; i < coordinatesElement.ChildNodes.Count; i += 2)
                {
                    List<double> position = new List<double>();
                    // double.Parse uses the current culture, so the decimal separator depends on
                    // the machine, and non-numeric text throws FormatException.
                    position.Add(double.Parse(coordinatesElement.ChildNodes[i].InnerText));
                    position.Add(double.Parse(coordinatesElement.ChildNodes[i + 1].InnerText));
                    ring.Add(position);
                }
            }
            rings.Add(ring);
            geometries.Add(new { type = "Polygon", coordinates = rings });
            collection.Add("geometries", geometries);
            return JsonConvert.SerializeObject(collection);
        }

        public static string PolylineToJson(double xLong, double yLat, string xmlString)
        {
            Dictionary<string, object> collection = new Dictionary<string, object>();
            collection.Add("type", "GeometryCollection");
            List<object> geometries = new List<object>();
            List<object> pointCoordinates = new List<object>();
            pointCoordinates.Add(xLong);
            pointCoordinates.Add(yLat);
            geometries.Add(new { type = "Point", coordinates = pointCoordinates });
            List<object> positions = new List<object>();
            XmlDocument xmlDocument = new XmlDocument();
            xmlDocument.XmlResolver = null;
            xmlDocument.LoadXml(xmlString);
            XmlNode coordinatesElement = xmlDocument.DocumentElement;
            if (coordinatesElement.HasChildNodes)
            {
                for (int i = 0; i < coordinatesElement.ChildNodes.Count; i += 2)
                {
                    List<double> position = new List<double>();
                    position.Add(double.Parse(coordinatesElement.ChildNodes[i].InnerText));
                    position.Add(double.Parse(coordinatesElement.ChildNodes[i + 1].InnerText));
                    positions.Add(position);
                }
            }
            // Unlike the Polygon, positions are not wrapped in a ring list, so coordinates nest
            // one level less.
            geometries.Add(new { type = "LineString", coordinates = positions });
            collection.Add("geometries", geometries);
            return JsonConvert.SerializeObject(collection);
        }
    }
}
