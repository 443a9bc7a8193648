''' <summary>
''' Checks that starting the application from its model file makes it the current application, seen
''' alike from the tests and from the common part, and that its workspace gives one NorthwindData
''' service, tied back to that workspace, on every read. Typed details accessors must each give an
''' item, and permissions come from the model once the application has started.
''' </summary>
Public Class ApplicationTests

    <Fact>
    Public Sub StartingMakesTheRunningApplicationAndItsWorkspace()
        Dim app = Start()

        Assert.Same(app, Application.Current)
        ' The common part's Application module is Friend: read it as Product reads it.
        Dim commonCurrent = GetType(Product).Assembly.GetType("LightSwitchApplication.Application").GetProperty("Current").GetValue(Nothing)
        Assert.Same(app, commonCurrent)
        Dim workspace = app.CreateDataWorkspace()
        Dim service = Assert.IsType(Of NorthwindDataService)(workspace.NorthwindData)
        Assert.Same(service, workspace.NorthwindData)
        Assert.Same(workspace, service.Details.DataWorkspace)
    End Sub

    <Fact>
    Public Sub EveryTypedDetailsAccessorGivesItsItem()
        Dim app = Start()
        Dim workspace = app.CreateDataWorkspace()
        Dim data = workspace.NorthwindData
        Dim product As New Product()

        Dim items As Object() = {app.Details.Properties, app.Details.Commands, app.Details.Methods,
                                 workspace.Details.Properties.NorthwindData, data.Details.Properties.Products,
                                 data.Details.Methods.Products_Single, data.Details.Methods.Products_SingleOrDefault,
                                 data.Details.Methods.AvailableProducts}
        Assert.All(items, Sub(item) Assert.NotNull(item))
        Dim productProperties = GetType(Product.DetailsClass.PropertySet).GetProperties()
        ' The Product property set is counted by reflection, so adding or removing a property in
        ' the model changes this 10.
        Assert.Equal(10, productProperties.Length)
        Assert.All(productProperties, Sub(p) Assert.NotNull(p.GetValue(product.Details.Properties)))
        ' Two reads of one accessor must give the same object, so the item has to be made on the
        ' first read and kept for later ones.
        Assert.Same(product.Details.Properties.ProductName, product.Details.Properties.ProductName)
    End Sub

    <Fact>
    Public Sub PermissionsComeFromTheModel()
        Start()

        Assert.Contains(Permissions.SecurityAdministration, Permissions.AllPermissions)
    End Sub

End Class
