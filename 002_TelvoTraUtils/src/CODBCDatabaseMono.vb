''' <summary>
''' Under Mono, OdbcConnection.GetSchema (which Connect calls) finds no ODBC metadata: Mono's
''' System.Data lacks the embedded OdbcMetaData.xml and asks AppDomain.ResourceResolve for it.
''' The System.Data.Odbc package's assembly carries that same resource, so the request is
''' answered from it. On Windows the resource is found and this handler is never called.
''' </summary>
Partial Public Class CODBCDatabase
    Shared Sub New()
        AddHandler AppDomain.CurrentDomain.ResourceResolve, AddressOf ResolveOdbcMetaData
    End Sub

    Private Shared Function ResolveOdbcMetaData(ByVal sender As Object, ByVal e As ResolveEventArgs) As Reflection.Assembly
        If e.Name = "System.Data.Odbc.OdbcMetaData.xml" Then Return Reflection.Assembly.Load("System.Data.Odbc")
        Return Nothing
    End Function
End Class
