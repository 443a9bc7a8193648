' The tests share the running application and the database, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Helpers

    Private Const ConnectionString As String = "Host=localhost;Database=northwind;Username=northwind;Password=northwind"

    ''' <summary>
    ''' Starts the server application from the model file, as the host does.
    ''' </summary>
    Friend Function Start() As Application
        Return New Application(ApplicationDefinition.Load(Path.Combine(AppContext.BaseDirectory, "ApplicationDefinition.xml")), Nothing)
    End Function

    Friend Function NewData() As NorthwindData
        Return Start().CreateDataWorkspace().NorthwindData
    End Function

    Friend Sub EmptyProducts()
        Using command = DatabaseCommand("TRUNCATE ""Products"" RESTART IDENTITY")
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Puts a product straight into the database; gives its ProductID.
    ''' </summary>
    Friend Function InsertProduct(name As String, discontinued As Boolean) As Integer
        Using command = DatabaseCommand("INSERT INTO ""Products"" (""ProductName"", ""Discontinued"") VALUES (@name, @discontinued) RETURNING ""ProductID""")
            command.Parameters.AddWithValue("name", name)
            command.Parameters.AddWithValue("discontinued", discontinued)
            Return CInt(command.ExecuteScalar())
        End Using
    End Function

    Private Function DatabaseCommand(sql As String) As NpgsqlCommand
        Dim connection As New NpgsqlConnection(ConnectionString)
        connection.Open()
        Return New NpgsqlCommand(sql, connection)
    End Function

End Module
