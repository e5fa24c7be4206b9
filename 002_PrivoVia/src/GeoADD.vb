''' <summary>
''' One geocoder answer of the address search (frmSearchAddress.GetResultsGeocodio): the location
''' and the address parts, kept as the text the answer gives them.
''' </summary>
Friend Structure GeoADD
    Dim Lat As String
    Dim Lng As String
    Dim Num As String
    Dim Street As String
    Dim Suffix As String
    Dim Post As String
    Dim City As String
    Dim State As String
    Dim Zip As String
End Structure
