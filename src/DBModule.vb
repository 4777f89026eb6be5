Imports MySql.Data.MySqlClient
Module DBModule
    ' The current company's database type and connection string; the caller sets them.
    Public dsnCompType As String
    Public dsnCompStr As String
    Function getdata(ByVal dsnType As String, ByVal dsnStr As String, ByVal SQL As String) As DataTable
        If dsnType <> "MySQL" Then Throw New NotSupportedException("Database type not supported: " & dsnType)
        Dim dt As New DataTable
        Using da As New MySqlDataAdapter(SQL, dsnStr)
            da.Fill(dt)
        End Using
        Return dt
    End Function
End Module
