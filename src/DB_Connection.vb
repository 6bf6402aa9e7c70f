''' <summary>
''' Opens the database named by the connection string "DokumenttypOwner" in App.config, through the
''' provider that its providerName names (System.Data.SqlClient for SQL Server, Npgsql for PostgreSQL).
''' </summary>
Public Class DB_Connection
    Public Function Get_Connection() As DbConnection
        Dim setting As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("DokumenttypOwner")
        Dim conn As DbConnection = DbProviderFactories.GetFactory(setting.ProviderName).CreateConnection()
        conn.ConnectionString = setting.ConnectionString
        conn.Open()
        Return conn
    End Function
End Class
