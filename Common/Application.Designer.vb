<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Module Application

    ''' <summary>
    ''' Provides strongly-typed access to the application instance.
    ''' </summary>
    Public ReadOnly Property Current() As Microsoft.LightSwitch.IApplication(Of DataWorkspace)
        Get
            Return TryCast(Microsoft.LightSwitch.Framework.Base.ApplicationProvider.Current, Microsoft.LightSwitch.IApplication(Of DataWorkspace))
        End Get
    End Property

End Module

'
' Data workspace definition for the root data sources
'
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Public NotInheritable Class DataWorkspace
    Inherits Global.Microsoft.LightSwitch.Framework.Base.DataWorkspace(Of DataWorkspace, DataWorkspace.DetailsClass)

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public ReadOnly Property NorthwindData() As NorthwindData
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.DataWorkspaceDetails(Of DataWorkspace, DataWorkspace.DetailsClass).GetValue(Of NorthwindData)(Me, DataWorkspace.DetailsClass.PropertySetProperties.NorthwindData)
        End Get
    End Property

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Public NotInheritable Shadows Class DetailsClass
        Inherits Global.Microsoft.LightSwitch.Details.Framework.Base.DataWorkspaceDetails(Of DataWorkspace, DataWorkspace.DetailsClass, DataWorkspace.DetailsClass.PropertySet)

        Shared Sub New()
            Dim initializeEntry As Global.Microsoft.LightSwitch.Details.Framework.DataWorkspaceDataServiceProperty(Of DataWorkspace, DataWorkspace.DetailsClass, NorthwindData).Entry = DataWorkspace.DetailsClass.PropertySetProperties.NorthwindData
        End Sub

        Public Shadows ReadOnly Property Properties() As DataWorkspace.DetailsClass.PropertySet
            Get
                Return MyBase.Properties
            End Get
        End Property

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Public NotInheritable Class PropertySet
            Inherits Global.Microsoft.LightSwitch.Details.Framework.Base.DataWorkspacePropertySet(Of DataWorkspace, DataWorkspace.DetailsClass)

            Public Sub New()
            End Sub

            Public ReadOnly Property NorthwindData() As Global.Microsoft.LightSwitch.Details.Framework.DataWorkspaceDataServiceProperty(Of DataWorkspace, DataWorkspace.DetailsClass, NorthwindData)
                Get
                    Return TryCast(Me.GetItem(DataWorkspace.DetailsClass.PropertySetProperties.NorthwindData), Global.Microsoft.LightSwitch.Details.Framework.DataWorkspaceDataServiceProperty(Of DataWorkspace, DataWorkspace.DetailsClass, NorthwindData))
                End Get
            End Property
        End Class

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Friend Class PropertySetProperties
            ' Properties
            <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> Public Shared ReadOnly NorthwindData As Global.Microsoft.LightSwitch.Details.Framework.DataWorkspaceDataServiceProperty(Of DataWorkspace, DataWorkspace.DetailsClass, NorthwindData).Entry

            ' Constructors
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
            Public Sub New()
            End Sub

            Shared Sub New()
                NorthwindData = New Global.Microsoft.LightSwitch.Details.Framework.DataWorkspaceDataServiceProperty(Of DataWorkspace, DataWorkspace.DetailsClass, NorthwindData).Entry("NorthwindData", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DataWorkspace.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.DataWorkspaceDataServiceProperty(Of DataWorkspace, DataWorkspace.DetailsClass, NorthwindData).Data)(AddressOf DataWorkspace.DetailsClass.PropertySetProperties._NorthwindData_Stub))
            End Sub

            Private Shared Sub _NorthwindData_Stub(ByVal callback As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DataWorkspace.DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.DataWorkspaceDataServiceProperty(Of DataWorkspace, DataWorkspace.DetailsClass, NorthwindData).Data), ByVal details As DataWorkspace.DetailsClass, ByVal state As Object)
                callback(details, details._NorthwindData, state)
            End Sub

        End Class

#Region " Private Variables "
        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> Private _NorthwindData As Global.Microsoft.LightSwitch.Details.Framework.DataWorkspaceDataServiceProperty(Of DataWorkspace, DataWorkspace.DetailsClass, NorthwindData).Data
#End Region
    End Class

End Class

'
' Data service definition for NorthwindData
'
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Public Class NorthwindData
    Inherits Global.Microsoft.LightSwitch.Framework.Base.DataService(Of NorthwindData, NorthwindData.DetailsClass)

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public ReadOnly Property Products() As Global.Microsoft.LightSwitch.Framework.EntitySet(Of Product)
        Get
            Return Global.Microsoft.LightSwitch.Details.Framework.Base.DataServiceDetails(Of NorthwindData, NorthwindData.DetailsClass).GetValue(Of Global.Microsoft.LightSwitch.Framework.EntitySet(Of Product))(Me, NorthwindData.DetailsClass.PropertySetProperties.Products)
        End Get
    End Property

    Public Function Products_Single(ProductID As Global.System.Nullable(Of Integer)) As Product
        Return Me.Details.Methods.Products_Single.CreateInvocation(ProductID).Execute()
    End Function

    Public Function Products_SingleOrDefault(ProductID As Global.System.Nullable(Of Integer)) As Product
        Return Me.Details.Methods.Products_SingleOrDefault.CreateInvocation(ProductID).Execute()
    End Function

    Public Function AvailableProducts() As Global.Microsoft.LightSwitch.IDataServiceQueryable(Of Product)
        Return Me.Details.Methods.AvailableProducts.CreateInvocation().Execute()
    End Function

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
    Public NotInheritable Class DetailsClass
        Inherits Global.Microsoft.LightSwitch.Details.Framework.Base.DataServiceDetails(Of NorthwindData, NorthwindData.DetailsClass, NorthwindData.DetailsClass.PropertySet, NorthwindData.DetailsClass.MethodSet)

        Shared Sub New()
            Dim initializeMethodEntry As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product).Entry = NorthwindData.DetailsClass.MethodSetProperties.Products_Single
            Dim initializePropertyEntry As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of NorthwindData, NorthwindData.DetailsClass, Product).Entry = NorthwindData.DetailsClass.PropertySetProperties.Products
        End Sub

        Public Shadows ReadOnly Property Methods() As NorthwindData.DetailsClass.MethodSet
            Get
                Return MyBase.Methods
            End Get
        End Property

        Public Shadows ReadOnly Property Properties() As NorthwindData.DetailsClass.PropertySet
            Get
                Return MyBase.Properties
            End Get
        End Property

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Public NotInheritable Class MethodSet
            Inherits Global.Microsoft.LightSwitch.Details.Framework.Base.DataServiceMethodSet(Of NorthwindData, NorthwindData.DetailsClass)

            Public Sub New()
            End Sub

            Public ReadOnly Property Products_Single() As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.MethodSetProperties.Products_Single), Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product))
                End Get
            End Property

            Public ReadOnly Property Products_SingleOrDefault() As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.MethodSetProperties.Products_SingleOrDefault), Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product))
                End Get
            End Property

            Public ReadOnly Property AvailableProducts() As Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.MethodSetProperties.AvailableProducts), Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product))
                End Get
            End Property
        End Class

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Public NotInheritable Class PropertySet
            Inherits Global.Microsoft.LightSwitch.Details.Framework.Base.DataServicePropertySet(Of NorthwindData, NorthwindData.DetailsClass)

            Public Sub New()
            End Sub

            Public ReadOnly Property Products() As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of NorthwindData, NorthwindData.DetailsClass, Product)
                Get
                    Return TryCast(Me.GetItem(DetailsClass.PropertySetProperties.Products), Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of NorthwindData, NorthwindData.DetailsClass, Product))
                End Get
            End Property
        End Class

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Friend Class MethodSetProperties
            ' Properties
            <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> Public Shared ReadOnly Products_Single As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product).Entry
            <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> Public Shared ReadOnly Products_SingleOrDefault As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product).Entry
            <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> Public Shared ReadOnly AvailableProducts As Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product).Entry

            ' Constructors
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
            Public Sub New()
            End Sub

            Shared Sub New()
                Products_Single = New Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product).Entry("Products_Single", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product).Data)(AddressOf DetailsClass.MethodSetProperties._Products_Single_Stub))
                Products_SingleOrDefault = New Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product).Entry("Products_SingleOrDefault", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product).Data)(AddressOf DetailsClass.MethodSetProperties._Products_SingleOrDefault_Stub))
                AvailableProducts = New Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product).Entry("AvailableProducts", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product).Data)(AddressOf DetailsClass.MethodSetProperties._AvailableProducts_Stub))
            End Sub

            Private Shared Sub _Products_Single_Stub(ByVal callback As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product).Data), ByVal details As DetailsClass, ByVal state As Object)
                callback(details, details._Products_Single, state)
            End Sub

            Private Shared Sub _Products_SingleOrDefault_Stub(ByVal callback As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product).Data), ByVal details As DetailsClass, ByVal state As Object)
                callback(details, details._Products_SingleOrDefault, state)
            End Sub

            Private Shared Sub _AvailableProducts_Stub(ByVal callback As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product).Data), ByVal details As DetailsClass, ByVal state As Object)
                callback(details, details._AvailableProducts, state)
            End Sub

        End Class

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")> <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)> _
        Friend Class PropertySetProperties
            ' Properties
            <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> Public Shared ReadOnly Products As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of NorthwindData, NorthwindData.DetailsClass, Product).Entry

            ' Constructors
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
            Public Sub New()
            End Sub

            Shared Sub New()
                Products = New Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of NorthwindData, NorthwindData.DetailsClass, Product).Entry("Products", New Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsStub(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of NorthwindData, NorthwindData.DetailsClass, Product).Data)(AddressOf DetailsClass.PropertySetProperties._Products_Stub))
            End Sub

            Private Shared Sub _Products_Stub(ByVal callback As Global.Microsoft.LightSwitch.Details.Framework.Base.DetailsCallback(Of DetailsClass, Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of NorthwindData, NorthwindData.DetailsClass, Product).Data), ByVal details As DetailsClass, ByVal state As Object)
                callback(details, details._Products, state)
            End Sub

        End Class

#Region " Private Variables "
        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> Private _Products As Global.Microsoft.LightSwitch.Details.Framework.DataServiceEntitySetProperty(Of NorthwindData, NorthwindData.DetailsClass, Product).Data
        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> Private _Products_Single As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product).Data
        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> Private _Products_SingleOrDefault As Global.Microsoft.LightSwitch.Details.Framework.CreateScalarQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product).Data
        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)> Private _AvailableProducts As Global.Microsoft.LightSwitch.Details.Framework.CreateQueryMethod(Of NorthwindData, NorthwindData.DetailsClass, Product).Data
#End Region
    End Class

End Class
