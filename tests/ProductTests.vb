''' <summary>
''' Runs the product queries and saves against the real database. Rows go in directly or through
''' SaveChanges, and results are read back through a fresh workspace from NewData, so nothing the
''' changing workspace still holds can pass for stored data.
''' </summary>
Public Class ProductTests

    Public Sub New()
        ' xUnit makes a new instance for each test, so Products is emptied before every test.
        ' RESTART IDENTITY also resets ProductID, so the first row a test inserts gets 1.
        EmptyProducts()
    End Sub

    <Fact>
    Public Sub BrowsingGivesEveryProduct()
        InsertProduct("Chai", False)
        InsertProduct("Chang", True)

        ' Assert.Equal compares sequences in order, so the browse must give Chai before Chang.
        Assert.Equal({"Chai", "Chang"}, NewData().Products.Select(Function(p) p.ProductName))
    End Sub

    <Fact>
    Public Sub FindingGivesTheProductAndTellsWhenThereIsNone()
        Dim id = InsertProduct("Chai", False)
        Dim data = NewData()

        Assert.Equal("Chai", data.Products_Single(id).ProductName)
        Assert.Equal(id, data.Products_SingleOrDefault(id).ProductID)
        ' With the table just emptied, id is 1 and id + 1 is 2, a key with no row. Single throws
        ' for it, while SingleOrDefault gives Nothing.
        Assert.Throws(Of InvalidOperationException)(Sub() data.Products_Single(id + 1))
        Assert.Null(data.Products_SingleOrDefault(id + 1))
    End Sub

    <Fact>
    Public Sub AvailableProductsLeaveOutDiscontinuedOnes()
        InsertProduct("Chai", False)
        InsertProduct("Chang", True)

        Assert.Equal({"Chai"}, NewData().AvailableProducts().Select(Function(p) p.ProductName))
    End Sub

    <Fact>
    Public Sub AddingStoresTheProductsWithTheIDsTheDatabaseMakes()
        Dim data = NewData()
        Dim chai = data.Products.AddNew()
        chai.ProductName = "Chai"
        chai.UnitPrice = 18D
        Dim chang = data.Products.AddNew()
        chang.ProductName = "Chang"

        data.SaveChanges()

        ' A new product's ProductID is 0 until the save. These checks pass only if the save copies
        ' the keys the database made back into the entities.
        Assert.NotEqual(0, chai.ProductID)
        Assert.NotEqual(chai.ProductID, chang.ProductID)
        Dim stored = NewData().Products_Single(chai.ProductID)
        Assert.Equal("Chai", stored.ProductName)
        Assert.Equal(18D, stored.UnitPrice.Value)
        Assert.Equal("Chang", NewData().Products_Single(chang.ProductID).ProductName)
    End Sub

    <Fact>
    Public Sub EditingSavesTheChangedValues()
        Dim id = InsertProduct("Chai", False)
        Dim data = NewData()
        Dim chai = data.Products_Single(id)
        chai.UnitsInStock = 39S
        chai.Discontinued = True

        data.SaveChanges()

        Dim stored = NewData().Products_Single(id)
        Assert.Equal(39S, stored.UnitsInStock.Value)
        Assert.True(stored.Discontinued)
    End Sub

    <Fact>
    Public Sub AProductWithNoEntitySetKeepsItsValues()
        ' No workspace or database is behind this product, so its values live only in its details.
        ' SupplierID was never assigned and reads as Nothing.
        Dim product As New Product() With {.ProductName = "Chai", .UnitPrice = 18D}

        Assert.Equal("Chai", product.ProductName)
        Assert.Equal(18D, product.UnitPrice.Value)
        Assert.Null(product.SupplierID)
    End Sub

    <Fact>
    Public Sub DeletingRemovesTheProduct()
        Dim id = InsertProduct("Chai", False)
        Dim kept = InsertProduct("Chang", False)
        Dim data = NewData()

        ' A loaded product is unchanged, so Delete marks it deleted and the save removes its row,
        ' leaving only the ID of Chang.
        data.Products_Single(id).Delete()
        data.SaveChanges()

        Assert.Equal({kept}, NewData().Products.Select(Function(p) p.ProductID))
    End Sub

    <Fact>
    Public Sub AnAddedProductDeletedBeforeSavingIsNeverWritten()
        Dim data = NewData()
        Dim product = data.Products.AddNew()
        product.ProductName = "Chai"

        ' Delete on an added product takes it out of its set instead of marking it deleted, so the
        ' save has nothing to insert.
        product.Delete()
        data.SaveChanges()

        Assert.Empty(NewData().Products)
    End Sub

    <Fact>
    Public Sub AFailingSaveReachesTheCallerAndKeepsNothingOfIt()
        InsertProduct("Chai", False)
        Dim data = NewData()
        data.Products.AddNew().ProductName = "Chang"
        data.Products.AddNew().ProductName = New String("x"c, 41) ' longer than the column holds

        Assert.Throws(Of PostgresException)(Sub() data.SaveChanges())

        ' Chang's insert comes in the same save as the failing one, yet only Chai remains. The
        ' test therefore needs the whole save undone when any write fails.
        Assert.Equal({"Chai"}, NewData().Products.Select(Function(p) p.ProductName))
    End Sub

End Class
