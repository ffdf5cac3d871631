Imports System.Configuration
Imports System.IO
Imports Npgsql
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The database the page uses: the sample of src/App_Data loaded afresh, and a look at what is stored.
Public Module Db

    Public ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))

    ' Runs the SQL and answers the first value it returns.
    Public Function Scalar(ByVal sql As String) As Object
        Using con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString), cmd As New NpgsqlCommand(sql, con)
            con.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Sub LoadSample()
        Scalar(File.ReadAllText(Path.Combine(Root, "src", "App_Data", "sample.sql")))
    End Sub

End Module
