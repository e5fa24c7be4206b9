''' <summary>
''' OdbcConnection.GetSchema("Tables"/"Views"), which lists the tables of an ODBC source or target
''' (clsCN.modGetOdbcCNSchema), reads the ODBC provider's description of its schema collections
''' from System.Data's manifest resource "System.Data.Odbc.OdbcMetaData.xml". Mono's System.Data
''' lacks that resource, so GetSchema fails there. Register hands the framework the description
''' kept in OdbcMetaData.xml when it asks for that resource and does not find it; where the
''' framework has its own (Windows), it is never asked. Public, so 002 can register it too.
''' </summary>
Public NotInheritable Class OdbcMetaData

    Private Const ResourceName As String = "System.Data.Odbc.OdbcMetaData.xml"
    Private Shared m_Registered As Boolean = False

    Private Sub New()
    End Sub

    Public Shared Sub Register()
        If m_Registered Then Exit Sub
        m_Registered = True
        AddHandler AppDomain.CurrentDomain.ResourceResolve, AddressOf ResolveResource
    End Sub

    Private Shared Function ResolveResource(ByVal sender As Object, ByVal e As ResolveEventArgs) As System.Reflection.Assembly
        If e.Name = ResourceName Then Return GetType(OdbcMetaData).Assembly
        Return Nothing
    End Function

End Class
