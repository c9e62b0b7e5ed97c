Imports MySqlConnector

''' <summary>The shop's database, as the shipped settings name it, for tests to set up and read.</summary>
Public Module Db
    Private Const ConnStr = "Server=127.0.0.1;Database=htmlshop;User ID=htmlshop;Password=htmlshop;CharSet=utf8mb4;Allow User Variables=true"
    Private schemaLoaded As Boolean

    ''' <summary>Runs the shipped schema once, then sql with @p0, @p1, ... as its values.</summary>
    Public Function Exec(sql As String, ParamArray values() As Object) As Object
        Using conn As New MySqlConnection(ConnStr)
            conn.Open()
            If Not schemaLoaded Then
                Dim schema = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "HtmlShop", "src", "App_Data", "schema.sql"))
                Call New MySqlCommand(schema, conn).ExecuteNonQuery()
                schemaLoaded = True
            End If
            Dim cmd As New MySqlCommand(sql, conn)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim result = cmd.ExecuteScalar()
            If sql.StartsWith("INSERT") Then Return cmd.LastInsertedId
            Return result
        End Using
    End Function
End Module
