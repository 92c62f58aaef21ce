' Mono's System.Data lacks the ODBC provider's list of metadata collections (its resource System.Data.Odbc.OdbcMetaData.xml),
' so OdbcConnection.GetSchema, which Items and Job call for a data source's tables, views and procedures, fails here
' before it asks the driver anything. Mono looks for a missing resource through AppDomain.ResourceResolve: the program
' gives it from its own assembly (My\OdbcMetaData.xml), and the framework's own code fills each collection through
' the driver as on Windows.
Namespace My

    Partial Friend Class MyApplication

        Private Sub OdbcMetaData_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            AddHandler AppDomain.CurrentDomain.ResourceResolve, Function(Source As Object, Args As ResolveEventArgs) If(Args.Name = "System.Data.Odbc.OdbcMetaData.xml", GetType(MyApplication).Assembly, Nothing)
        End Sub

    End Class

End Namespace
