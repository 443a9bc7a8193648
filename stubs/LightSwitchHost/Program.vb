' Stand-in for the LightSwitch server host, which can't be had: per run it loads the application's
' model, starts the server application, creates a data workspace and carries out one client
' request, given as a command.

Module Program

    Private Const Usage As String = "Commands: list | available | get ID | find ID | add NAME [Property=Value ...] | set ID Property=Value ... | delete ID | permissions"

    Private ReadOnly Columns As PropertyInfo() = GetType(Product).GetProperties(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)

    Function Main(args As String()) As Integer
        Try
            Dim app As New Application(ApplicationDefinition.Load(Path.Combine(AppContext.BaseDirectory, "ApplicationDefinition.xml")), Nothing)
            Dim data = app.CreateDataWorkspace().NorthwindData
            Select Case args.FirstOrDefault()
                Case "list"
                    Print(data.Products)
                Case "available"
                    Print(data.AvailableProducts())
                Case "get"
                    Print({data.Products_Single(CInt(args(1)))})
                Case "find"
                    Dim product = data.Products_SingleOrDefault(CInt(args(1)))
                    If product Is Nothing Then Console.WriteLine("No product " & args(1)) Else Print({product})
                Case "add"
                    Dim product = data.Products.AddNew()
                    product.ProductName = args(1)
                    Change(product, args.Skip(2))
                    data.SaveChanges()
                    Print({product})
                Case "set"
                    Dim product = data.Products_Single(CInt(args(1)))
                    Change(product, args.Skip(2))
                    data.SaveChanges()
                    Print({product})
                Case "delete"
                    data.Products_Single(CInt(args(1))).Delete()
                    data.SaveChanges()
                    Console.WriteLine("Deleted product " & args(1))
                Case "permissions"
                    For Each permission In Permissions.AllPermissions
                        Console.WriteLine(permission)
                    Next
                Case Else
                    Throw New ArgumentException(Usage)
            End Select
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' One product a line, with its ten properties.
    ''' </summary>
    Private Sub Print(products As IEnumerable(Of Product))
        For Each product In products
            Console.WriteLine(String.Join(" ", Columns.Select(Function(c) String.Format(CultureInfo.InvariantCulture, "{0}={1}", c.Name, c.GetValue(product)))))
        Next
    End Sub

    ''' <summary>
    ''' Sets each Property=Value on the product; an empty value sets Nothing.
    ''' </summary>
    Private Sub Change(product As Product, assignments As IEnumerable(Of String))
        For Each assignment In assignments
            Dim parts = assignment.Split("="c, 2)
            Dim column = Columns.FirstOrDefault(Function(c) c.Name = parts(0))
            If column Is Nothing Then Throw New ArgumentException("Product has no property " & parts(0))
            Dim type = If(Nullable.GetUnderlyingType(column.PropertyType), column.PropertyType)
            column.SetValue(product, If(parts(1) = "", Nothing, Convert.ChangeType(parts(1), type, CultureInfo.InvariantCulture)))
        Next
    End Sub

End Module
