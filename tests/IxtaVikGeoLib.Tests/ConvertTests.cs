/*
 * Tests for GeoConvert's JSON output, parsed back with Newtonsoft's JObject. A point comes out
 * with type "Point". Polygon and polyline output is a GeometryCollection: its first geometry holds
 * the two leading numbers as a position, and its second is the shape built from the <x>/<y> pairs
 * of the XML argument. XML that is not well formed must raise an XmlException.
 */
using System.Xml;
using Newtonsoft.Json.Linq;
using Xunit;
using GeoConvert = IxtaVik.GeoLib.Convert;

public class ConvertTests
{
    [Fact]
    public void PointToJson_PutsLongitudeFirst()
    {
        // The coordinates must keep the argument order, -84.5 then 38.25.
        var point = JObject.Parse(GeoConvert.PointToJson(-84.5, 38.25));
        Assert.Equal("Point", (string)point["type"]);
        Assert.Equal(new[] { -84.5, 38.25 }, point["coordinates"].ToObject<double[]>());
    }

    [Fact]
    public void PolygonToJson_WrapsTheOutlineAsOneRing()
    {
        var json = JObject.Parse(GeoConvert.PolygonToJson(1, 2,
            "<ring><x>0</x><y>0</y><x>4</x><y>0</y><x>4</x><y>3</y><x>0</x><y>0</y></ring>"));
        var geometries = (JArray)json["geometries"];
        Assert.Equal("GeometryCollection", (string)json["type"]);
        Assert.Equal(new[] { 1.0, 2.0 }, geometries[0]["coordinates"].ToObject<double[]>());
        Assert.Equal("Polygon", (string)geometries[1]["type"]);
        var rings = geometries[1]["coordinates"].ToObject<double[][][]>();
        // Four <x>/<y> pairs, with the first and last both at (0,0), give exactly one ring of four
        // positions, and the third is (4,3).
        Assert.Single(rings);
        Assert.Equal(4, rings[0].Length);
        Assert.Equal(new[] { 4.0, 3.0 }, rings[0][2]);
    }

    [Fact]
    public void PolylineToJson_TakesThePositionsWithoutRing()
    {
        var json = JObject.Parse(GeoConvert.PolylineToJson(5, 6,
            "<line><x>5</x><y>6</y><x>7</x><y>8</y></line>"));
        var line = json["geometries"][1];
        Assert.Equal("LineString", (string)line["type"]);
        // A LineString takes the pairs directly, so its coordinates sit one array level shallower
        // than a polygon's rings.
        Assert.Equal(new[] { new[] { 5.0, 6.0 }, new[] { 7.0, 8.0 } }, line["coordinates"].ToObject<double[][]>());
    }

    [Fact]
    public void PolygonAndPolylineToJson_ReadThePositionsAfterAnXmlDeclaration()
    {
        const string positions = "<x>5</x><y>6</y><x>7</x><y>8</y><x>5</x><y>6</y>";
        var polygon = JObject.Parse(GeoConvert.PolygonToJson(5, 6,
            "<?xml version=\"1.0\"?><!-- outline --><ring>" + positions + "</ring>"));
        // The declaration and comment before the root element must be passed over, and the three
        // pairs, closing back on (5,6), stay three positions.
        Assert.Equal(3, polygon["geometries"][1]["coordinates"].ToObject<double[][][]>()[0].Length);
        var line = JObject.Parse(GeoConvert.PolylineToJson(5, 6,
            "<?xml version=\"1.0\"?><line>" + positions + "</line>"));
        Assert.Equal(new[] { 7.0, 8.0 }, line["geometries"][1]["coordinates"].ToObject<double[][]>()[1]);
    }

    [Fact]
    public void PolygonToJson_RefusesXmlThatIsNotWellFormed()
    {
        // The ring element is never closed, so the call must throw instead of returning
        // coordinates.
        Assert.Throws<XmlException>(() => GeoConvert.PolygonToJson(0, 0, "<ring><x>1</x>"));
    }
}
