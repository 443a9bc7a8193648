Partial Public NotInheritable Class NorthwindDataService

    ''' <summary>
    ''' The storage behind this service: the Northwind database.
    ''' </summary>
    Protected Overrides Function CreateImplementation() As IDataServiceImplementation
        Return New Implementation.NorthwindDataService()
    End Function

End Class
