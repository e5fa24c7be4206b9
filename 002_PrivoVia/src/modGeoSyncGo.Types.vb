''' <summary>
''' The small types the module's globals and the forms share. Callers name them unqualified or as
''' modGeoSyncGo.X (for example modGeoSyncGo.PNT2D), so they live in the module.
''' </summary>
Partial Module modGeoSyncGo

    ''' <summary>
    ''' A saved ODBC connection, as ReadODBCConnections reads it from odbcconnections.txt: the name
    ''' shown in the lists, the DSN with its user and password, a description, and the connection
    ''' string "DSN=..;UID=..;PWD=..;" made from them.
    ''' </summary>
    Public Structure ODBCConnection
        Dim DSN As String
        Dim UID As String
        Dim PWD As String
        Dim Name As String
        Dim Desc As String
        Dim CS As String
    End Structure

    ''' <summary>
    ''' A point in double precision: X is the longitude (or easting), Y the latitude (or northing).
    ''' </summary>
    Public Structure PNT2D
        Dim X As Double
        Dim Y As Double
    End Structure

    ''' <summary>
    ''' One relate of a layer: a table whose RelateField holds the value of the layer's LayerField
    ''' (MUID_G to LINKID by default). CS is the decrypted connection string, table the ODBC table,
    ''' XF/YF its coordinate fields, DS the feature's data set when the relate is on an XML layer,
    ''' MUIDG the value looked up, PrintTemplate the template that prints it. odbcEdit and xmlEdit
    ''' hold the layer's allowodbcedit and allowxmledit values (-1 where the caller forces editing),
    ''' isGIS marks a relate to a GIS (SQL) layer.
    ''' </summary>
    Public Structure GsRelate
        Dim Name As String
        Dim table As String
        Dim CS As String
        Dim DS As DataSet
        Dim LayerField As String
        Dim RelateField As String
        Dim MUIDG As String
        Dim PrintTemplate As String
        Dim XF As String
        Dim YF As String
        Dim isGIS As Boolean
        Dim odbcEdit As Integer
        Dim xmlEdit As Integer
    End Structure

    ''' <summary>
    ''' A valve of a water network: its ID (the chosen field's value, "UNK" when empty), where it
    ''' stands (X longitude, Y latitude) and its type.
    ''' </summary>
    Public Structure GValve
        Dim ID As String
        Dim X As Double
        Dim Y As Double
        Dim Type As String
    End Structure

    ''' <summary>
    ''' A base layer listed in SQLLayers\baselayers.lyr.ini: ini is the layer file, Visible and Group
    ''' come from the entry ("file|visible|group"), guid keys its node in frmBaseLayers, Layer is the
    ''' layer read from the file and Name its LAYERNAME. Msg carries a note for the layer.
    ''' </summary>
    Public Structure BaseLayer
        Dim ini As String
        Dim Visible As Boolean
        Dim Group As String
        Dim Msg As String
        Dim guid As String
        Dim Layer As clsLayer
        Dim Name As String
    End Structure

    ''' <summary>
    ''' A report imported over an existing feature: media of the report (reportMUID_G) move to the
    ''' feature (featureMUID_G). The list is kept in changelist.txt as "report|feature,".
    ''' </summary>
    Public Structure ChangeList
        Dim reportMUID_G As String
        Dim featureMUID_G As String
    End Structure

    ''' <summary>
    ''' The emergency-management state of an "em" project: Active once tblevent_id was read, the
    ''' active event and the daily (year) event, who calls and inspects, the user's rights and the
    ''' kind of feature being edited (damage, resource, other).
    ''' </summary>
    Public Structure EMSettings
        Dim Active As Boolean
        Dim CallerID As String
        Dim EventID As String
        Dim DailyEventID As String
        Dim Inspector As String
        Dim Rights As String
        Dim FeatureType As String
    End Structure

    ''' <summary>
    ''' A remote support session, from the "support" start arguments: the kind (field, office,
    ''' pro911), the customer's WebID, project and GoUID, and the password read at start.
    ''' </summary>
    Public Class SupportObject
        Public IsActive As Boolean = False
        Public Type As String = ""
        Public WebID As String = ""
        Public Project As String = ""
        Public GoUID As String = ""
        Public PWD As String = ""
    End Class

End Module
