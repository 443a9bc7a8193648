Namespace Implementation

    ''' <summary>
    ''' The NorthwindData service's storage: the Products table in the PostgreSQL database that
    ''' the NorthwindData connection string names.
    ''' </summary>
    Public NotInheritable Class NorthwindDataService
        Implements IDataServiceImplementation

        ''' <summary>
        ''' Column list shared by SELECT, INSERT and UPDATE. Its order fixes the reader ordinals 1
        ''' to 9 in ExecuteQuery, and it must stay aligned one to one with Values, because UPDATE
        ''' pairs the two lists by position.
        ''' </summary>
        Private Const Columns As String = """ProductName"", ""SupplierID"", ""CategoryID"", ""QuantityPerUnit"", ""UnitPrice"", ""UnitsInStock"", ""UnitsOnOrder"", ""ReorderLevel"", ""Discontinued"""
        ''' <summary>
        ''' Placeholders in the same order as Columns. Each name matches a parameter that Command
        ''' adds, so renaming one here needs the same change there.
        ''' </summary>
        Private Const Values As String = "@ProductName, @SupplierID, @CategoryID, @QuantityPerUnit, @UnitPrice, @UnitsInStock, @UnitsOnOrder, @ReorderLevel, @Discontinued"

        ''' <summary>
        ''' A Product is returned whatever name is passed. Its ProductID stays 0 until SaveChanges
        ''' writes back the generated key.
        ''' </summary>
        Public Function CreateEntity(entitySetName As String) As IEntityImplementation Implements IDataServiceImplementation.CreateEntity
            Return New Product()
        End Function

        ''' <summary>
        ''' Builds one SELECT whose WHERE clause depends on the query name, and returns the rows
        ''' fully read into a list.
        ''' </summary>
        Public Function ExecuteQuery(queryName As String, parameters As Object()) As IEnumerable(Of IEntityImplementation) Implements IDataServiceImplementation.ExecuteQuery
            Using connection = Open(), command As New NpgsqlCommand()
                Dim condition As String
                Select Case queryName
                    ' TRUE keeps the statement the same shape as the filtered cases while letting
                    ' every row pass.
                    Case "Products_All"
                        condition = "TRUE"
                    Case "Products_Single", "Products_SingleOrDefault"
                        condition = """ProductID"" = @ProductID"
                        ' A Nothing key becomes DBNull. Since "ProductID" = NULL is never true in
                        ' SQL, the list comes back empty instead of failing.
                        command.Parameters.AddWithValue("ProductID", If(parameters(0), DBNull.Value))
                    Case "AvailableProducts"
                        ' Keeps only rows whose Discontinued flag is false.
                        condition = "NOT ""Discontinued"""
                    Case Else
                        ' Unknown names fail before any SQL is built, with the name as the
                        ' message.
                        Throw New NotSupportedException(queryName)
                End Select
                command.Connection = connection
                ' Only the fixed condition strings are spliced into the text, and values arrive as
                ' parameters. ORDER BY gives a stable order: IDs stored as 3, 1, 2 come back as 1,
                ' 2, 3.
                command.CommandText = $"SELECT ""ProductID"", {Columns} FROM ""Products"" WHERE {condition} ORDER BY ""ProductID"""
                ' Rows are copied into a list so the result stays usable after the reader and
                ' connection are disposed.
                Dim rows As New List(Of IEntityImplementation)
                Using reader = command.ExecuteReader()
                    While reader.Read()
                        ' Nullable columns use GetFieldValue with a nullable type, which yields
                        ' Nothing for NULL. QuantityPerUnit is a String, so it needs an explicit
                        ' IsDBNull check instead.
                        rows.Add(New Product With {
                            .ProductID = reader.GetInt32(0),
                            .ProductName = reader.GetString(1),
                            .SupplierID = reader.GetFieldValue(Of Integer?)(2),
                            .CategoryID = reader.GetFieldValue(Of Integer?)(3),
                            .QuantityPerUnit = If(reader.IsDBNull(4), Nothing, reader.GetString(4)),
                            .UnitPrice = reader.GetFieldValue(Of Decimal?)(5),
                            .UnitsInStock = reader.GetFieldValue(Of Short?)(6),
                            .UnitsOnOrder = reader.GetFieldValue(Of Short?)(7),
                            .ReorderLevel = reader.GetFieldValue(Of Short?)(8),
                            .Discontinued = reader.GetBoolean(9)})
                    End While
                End Using
                Return rows
            End Using
        End Function

        Public Sub SaveChanges(inserted As IList(Of IEntityImplementation), updated As IList(Of IEntityImplementation), deleted As IList(Of IEntityImplementation)) Implements IDataServiceImplementation.SaveChanges
            ' All writes share one transaction. If any statement throws, Commit is skipped and
            ' disposing the uncommitted transaction rolls every change back.
            Using connection = Open(), transaction = connection.BeginTransaction()
                For Each p As Product In inserted
                    ' RETURNING hands back the key the database assigned, which replaces the
                    ' entity's 0.
                    p.ProductID = CInt(Command(connection, $"INSERT INTO ""Products"" ({Columns}) VALUES ({Values}) RETURNING ""ProductID""", p).ExecuteScalar())
                Next
                For Each p As Product In updated
                    ' All nine columns are rewritten from the entity at once. An ID that matches
                    ' no row updates nothing and raises no error.
                    Command(connection, $"UPDATE ""Products"" SET ({Columns}) = ({Values}) WHERE ""ProductID"" = @ProductID", p).ExecuteNonQuery()
                Next
                ' Deletes run last, in the same transaction as the inserts and updates.
                For Each p As Product In deleted
                    Command(connection, "DELETE FROM ""Products"" WHERE ""ProductID"" = @ProductID", p).ExecuteNonQuery()
                Next
                transaction.Commit()
            End Using
        End Sub

        ''' <summary>
        ''' Returns an already opened connection built from the NorthwindData setting. The caller
        ''' owns it and closes it through its Using block.
        ''' </summary>
        Private Shared Function Open() As NpgsqlConnection
            Dim connection As New NpgsqlConnection(My.Settings.MySettings.Default.NorthwindData)
            connection.Open()
            Return connection
        End Function

        ''' <summary>
        ''' A command with the product's values as its parameters.
        ''' </summary>
        Private Shared Function Command(connection As NpgsqlConnection, sql As String, p As Product) As NpgsqlCommand
            Dim result As New NpgsqlCommand(sql, connection)
            result.Parameters.AddWithValue("ProductID", p.ProductID)
            ' CObj boxes the value, so an empty nullable or a Nothing string becomes Nothing, and
            ' If substitutes DBNull.Value so the parameter carries SQL NULL. For example, an empty
            ' UnitPrice is written as NULL, not 0.
            result.Parameters.AddWithValue("ProductName", If(CObj(p.ProductName), DBNull.Value))
            result.Parameters.AddWithValue("SupplierID", If(CObj(p.SupplierID), DBNull.Value))
            result.Parameters.AddWithValue("CategoryID", If(CObj(p.CategoryID), DBNull.Value))
            result.Parameters.AddWithValue("QuantityPerUnit", If(CObj(p.QuantityPerUnit), DBNull.Value))
            result.Parameters.AddWithValue("UnitPrice", If(CObj(p.UnitPrice), DBNull.Value))
            result.Parameters.AddWithValue("UnitsInStock", If(CObj(p.UnitsInStock), DBNull.Value))
            result.Parameters.AddWithValue("UnitsOnOrder", If(CObj(p.UnitsOnOrder), DBNull.Value))
            result.Parameters.AddWithValue("ReorderLevel", If(CObj(p.ReorderLevel), DBNull.Value))
            ' Not nullable, so it is passed directly, and a new entity writes false unless it was
            ' set.
            result.Parameters.AddWithValue("Discontinued", p.Discontinued)
            Return result
        End Function

    End Class

End Namespace
