Namespace Implementation

    ''' <summary>
    ''' A row of the Products table behind a Product entity.
    ''' </summary>
    Public NotInheritable Class Product
        Implements Global.LightSwitchApplication.Product.DetailsClass.IImplementation

        ''' <summary>
        ''' Key assigned by the database. It is 0 on a new entity until the insert in SaveChanges
        ''' stores the returned value.
        ''' </summary>
        Public Property ProductID As Integer Implements Global.LightSwitchApplication.Product.DetailsClass.IImplementation.ProductID
        Public Property ProductName As String Implements Global.LightSwitchApplication.Product.DetailsClass.IImplementation.ProductName
        ''' <summary>
        ''' Nullable types mirror columns that may hold NULL. ExecuteQuery reads them as the same
        ''' nullable type, and Command writes Nothing back as DBNull.
        ''' </summary>
        Public Property SupplierID As Integer? Implements Global.LightSwitchApplication.Product.DetailsClass.IImplementation.SupplierID
        Public Property CategoryID As Integer? Implements Global.LightSwitchApplication.Product.DetailsClass.IImplementation.CategoryID
        ''' <summary>
        ''' A NULL column is held as Nothing.
        ''' </summary>
        Public Property QuantityPerUnit As String Implements Global.LightSwitchApplication.Product.DetailsClass.IImplementation.QuantityPerUnit
        Public Property UnitPrice As Decimal? Implements Global.LightSwitchApplication.Product.DetailsClass.IImplementation.UnitPrice
        Public Property UnitsInStock As Short? Implements Global.LightSwitchApplication.Product.DetailsClass.IImplementation.UnitsInStock
        Public Property UnitsOnOrder As Short? Implements Global.LightSwitchApplication.Product.DetailsClass.IImplementation.UnitsOnOrder
        Public Property ReorderLevel As Short? Implements Global.LightSwitchApplication.Product.DetailsClass.IImplementation.ReorderLevel
        ''' <summary>
        ''' A plain Boolean, so it cannot hold NULL. It is read with GetBoolean and drives the
        ''' AvailableProducts filter.
        ''' </summary>
        Public Property Discontinued As Boolean Implements Global.LightSwitchApplication.Product.DetailsClass.IImplementation.Discontinued

    End Class

End Namespace
