' Declares the server-side data service as a sealed subclass of NorthwindData, with typed access
' to the running application and its data workspace. The nested DetailsClass holds shared entries
' that pair a name with delegates: one for the Products entity set, one for the SaveChanges
' operation, and four for Product queries. The delegates cover permission checks, before and after
' hooks, failure hooks, validation and query preprocessing. Every handler shown keeps default
' behaviour. Each one is empty, returns True, returns the Boolean it was given, or returns the
' incoming query unchanged. The entries are built once, in the shared constructor, before any of
' them is read.
Option Strict Off
Option Explicit On

Imports System
Imports System.Linq
Imports Microsoft.LightSwitch
Imports Microsoft.LightSwitch.Framework
Imports Microsoft.LightSwitch.Framework.Server
Imports Microsoft.LightSwitch.Details
Imports Microsoft.LightSwitch.Details.Framework
Imports Microsoft.LightSwitch.Details.Framework.Base
Imports Microsoft.LightSwitch.Details.Framework.Server


'''<summary>
'''The namespace object represents the root of a data query built from the root of the data namespace.
'''</summary>
'''<remarks>
'''Each query from the root namespace represents a unique API in the generated service. This is a facade object that
'''exposes the shape of the API for use on the server.
'''</remarks>
Public NotInheritable Class NorthwindDataService
    Inherits NorthwindData
    
    ''' <summary>
    ''' The parameterless constructor only forwards to NorthwindData; it sets up no state of its
    ''' own.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Returns the shared Application.Current, so every instance of this service reads the same
    ''' application object. It is private, so only code in this class uses it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
    Private ReadOnly Property Application() As Global.LightSwitchApplication.Application
        Get
            Return Global.LightSwitchApplication.Application.Current
        End Get
    End Property
    
    ''' <summary>
    ''' Gives a typed view of the workspace held by Me.Details, so code in this class can reach the
    ''' workspace's members without casting at each use.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
    Private ReadOnly Property DataWorkspace() As DataWorkspace
        Get
            ' CType throws InvalidCastException if the workspace has another type. A Nothing
            ' workspace comes back as Nothing.
            Return CType(Me.Details.DataWorkspace,Global.LightSwitchApplication.DataWorkspace)
        End Get
    End Property
    
    ''' <summary>
    ''' DetailsClass is MustInherit and has only a private constructor, so the code shown never
    ''' creates an instance. It serves as a holder for the shared entry fields and the shared
    ''' handler methods they point to.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
    Public MustInherit Class DetailsClass
        
        ''' <summary>
        ''' Entry for the "Products" entity set, binding eleven delegates: four permission checks,
        ''' six insert, update and delete hooks, and one validation hook.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
        Private Shared ReadOnly __ProductsEntry As Global.Microsoft.LightSwitch.Details.Framework.Server.EntitySetEntry(Of NorthwindDataService, Product)
        
        ''' <summary>
        ''' Entry for the "SaveChanges" operation, binding a permission check plus executing,
        ''' executed and failed hooks.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
        Private Shared ReadOnly __SaveChangesEntry As Global.Microsoft.LightSwitch.Details.Framework.Server.OperationEntry(Of NorthwindDataService)
        
        ''' <summary>
        ''' Each of the four query entries binds the same five kinds of delegate: permission check,
        ''' executing, executed, failed, and query preprocessing.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
        Private Shared ReadOnly __Products_SingleEntry As Global.Microsoft.LightSwitch.Details.Framework.Server.QueryOperationEntry(Of NorthwindDataService, Product)
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
        Private Shared ReadOnly __Products_SingleOrDefaultEntry As Global.Microsoft.LightSwitch.Details.Framework.Server.QueryOperationEntry(Of NorthwindDataService, Product)
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
        Private Shared ReadOnly __Products_AllEntry As Global.Microsoft.LightSwitch.Details.Framework.Server.QueryOperationEntry(Of NorthwindDataService, Product)
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
        Private Shared ReadOnly __AvailableProductsEntry As Global.Microsoft.LightSwitch.Details.Framework.Server.QueryOperationEntry(Of NorthwindDataService, Product)
        
        ''' <summary>
        ''' Runs once, before the first use of any shared member of DetailsClass. The delegates are
        ''' passed by position, so their order in each call must match the parameter order of the
        ''' entry constructor. The string given to each entry is the name it is registered under.
        ''' </summary>
        Shared Sub New()
            
            ' The order of the delegates is CanInsert, CanUpdate, CanDelete, CanRead, then the
            ' Inserting/Inserted, Updating/Updated and Deleting/Deleted pairs, with Validate last.
            __ProductsEntry = New Global.Microsoft.LightSwitch.Details.Framework.Server.EntitySetEntry(Of NorthwindDataService, Product)("Products", AddressOf __Products_CanInsert, AddressOf __Products_CanUpdate, AddressOf __Products_CanDelete, AddressOf __Products_CanRead, AddressOf __Products_Inserting, AddressOf __Products_Inserted, AddressOf __Products_Updating, AddressOf __Products_Updated, AddressOf __Products_Deleting, AddressOf __Products_Deleted, AddressOf __Products_Validate)
            ' The operation entry takes its four delegates in the order CanExecute, Executing,
            ' Executed, Failed.
            __SaveChangesEntry = New Global.Microsoft.LightSwitch.Details.Framework.Server.OperationEntry(Of NorthwindDataService)("SaveChanges", AddressOf __SaveChanges_CanExecute, AddressOf __SaveChanges_Executing, AddressOf __SaveChanges_Executed, AddressOf __SaveChanges_Failed)
            ' The query entries add PreprocessQuery as a fifth delegate. The Single and
            ' SingleOrDefault handlers read the query from args(1), while the All and
            ' AvailableProducts handlers read it from args(0).
            __Products_SingleEntry = New Global.Microsoft.LightSwitch.Details.Framework.Server.QueryOperationEntry(Of NorthwindDataService, Product)("Products_Single", AddressOf __Products_Single_CanExecute, AddressOf __Products_Single_Executing, AddressOf __Products_Single_Executed, AddressOf __Products_Single_Failed, AddressOf __Products_Single_PreprocessQuery)
            __Products_SingleOrDefaultEntry = New Global.Microsoft.LightSwitch.Details.Framework.Server.QueryOperationEntry(Of NorthwindDataService, Product)("Products_SingleOrDefault", AddressOf __Products_SingleOrDefault_CanExecute, AddressOf __Products_SingleOrDefault_Executing, AddressOf __Products_SingleOrDefault_Executed, AddressOf __Products_SingleOrDefault_Failed, AddressOf __Products_SingleOrDefault_PreprocessQuery)
            __Products_AllEntry = New Global.Microsoft.LightSwitch.Details.Framework.Server.QueryOperationEntry(Of NorthwindDataService, Product)("Products_All", AddressOf __Products_All_CanExecute, AddressOf __Products_All_Executing, AddressOf __Products_All_Executed, AddressOf __Products_All_Failed, AddressOf __Products_All_PreprocessQuery)
            __AvailableProductsEntry = New Global.Microsoft.LightSwitch.Details.Framework.Server.QueryOperationEntry(Of NorthwindDataService, Product)("AvailableProducts", AddressOf __AvailableProducts_CanExecute, AddressOf __AvailableProducts_Executing, AddressOf __AvailableProducts_Executed, AddressOf __AvailableProducts_Failed, AddressOf __AvailableProducts_PreprocessQuery)
            
        End Sub
        
        ''' <summary>
        ''' Being private, this constructor limits construction of DetailsClass to code inside the
        ''' class itself.
        ''' </summary>
        Private Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Returns True without consulting d, so inserts into Products are never refused by this
        ''' check.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Function __Products_CanInsert(ByVal d As NorthwindDataService) As Boolean
            Return True
        End Function
        
        ''' <summary>
        ''' Unconditionally True, as for insert: updates pass this check.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Function __Products_CanUpdate(ByVal d As NorthwindDataService) As Boolean
            Return True
        End Function
        
        ''' <summary>
        ''' Unconditionally True: deletes pass this check.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Function __Products_CanDelete(ByVal d As NorthwindDataService) As Boolean
            Return True
        End Function
        
        ''' <summary>
        ''' Unconditionally True: reads of Products pass this check.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Function __Products_CanRead(ByVal d As NorthwindDataService) As Boolean
            Return True
        End Function
        
        ''' <summary>
        ''' Receives the service instance d and the Product e being inserted. The body is empty, so
        ''' e reaches the next step unmodified.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Products_Inserting(ByVal d As NorthwindDataService, ByVal e As Product)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Products_Inserted(ByVal d As NorthwindDataService, ByVal e As Product)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Products_Updating(ByVal d As NorthwindDataService, ByVal e As Product)
        End Sub
        
        ''' <summary>
        ''' Runs after an update with the same d and e arguments; the body is empty, so it has no
        ''' effect.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Products_Updated(ByVal d As NorthwindDataService, ByVal e As Product)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Products_Deleting(ByVal d As NorthwindDataService, ByVal e As Product)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Products_Deleted(ByVal d As NorthwindDataService, ByVal e As Product)
        End Sub
        
        ''' <summary>
        ''' Receives a results builder r for reporting problems with e. Because nothing is added to
        ''' r, this handler reports no validation errors.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Products_Validate(ByVal d As NorthwindDataService, ByVal e As Product, ByVal r As Global.Microsoft.LightSwitch.EntitySetValidationResultsBuilder)
        End Sub
        
        ''' <summary>
        ''' Passes through the Boolean r supplied by the caller, so the outcome is whatever the
        ''' caller computed. For example, if r is False the result is False, and if r is True the
        ''' result is True.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Function __SaveChanges_CanExecute(ByVal d As NorthwindDataService, ByVal r As Boolean) As Boolean
            Return r
        End Function
        
        ''' <summary>
        ''' Gets the operation arguments in args before SaveChanges runs; the body is empty, so args
        ''' is neither read nor changed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __SaveChanges_Executing(ByVal d As NorthwindDataService, ByVal args() As Object)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __SaveChanges_Executed(ByVal d As NorthwindDataService, ByVal args() As Object)
        End Sub
        
        ''' <summary>
        ''' Receives the exception ex that SaveChanges raised. This handler takes no action on it,
        ''' so whatever happens next rests with the caller.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __SaveChanges_Failed(ByVal d As NorthwindDataService, ByVal args() As Object, ByVal ex As System.Exception)
        End Sub
        
        ''' <summary>
        ''' Same pass-through as SaveChanges: the caller's r decides whether Products_Single may
        ''' run.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Function __Products_Single_CanExecute(ByVal d As NorthwindDataService, ByVal r As Boolean) As Boolean
            Return r
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Products_Single_Executing(ByVal d As NorthwindDataService, ByVal args() As Object)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Products_Single_Executed(ByVal d As NorthwindDataService, ByVal args() As Object)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Products_Single_Failed(ByVal d As NorthwindDataService, ByVal args() As Object, ByVal ex As System.Exception)
        End Sub
        
        ''' <summary>
        ''' Takes the query from the second slot of args and returns it unchanged, so no filter is
        ''' added. With fewer than two elements in args the lookup throws IndexOutOfRangeException.
        ''' A value of an incompatible type makes CType throw InvalidCastException, and Nothing
        ''' comes back as Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Function __Products_Single_PreprocessQuery(ByVal d As NorthwindDataService, ByVal args() As Object) As Global.System.Linq.IQueryable
            Return CType(args(1),Global.System.Linq.IQueryable(Of Product))
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Function __Products_SingleOrDefault_CanExecute(ByVal d As NorthwindDataService, ByVal r As Boolean) As Boolean
            ' The caller's r passes straight through for Products_SingleOrDefault.
            Return r
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Products_SingleOrDefault_Executing(ByVal d As NorthwindDataService, ByVal args() As Object)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Products_SingleOrDefault_Executed(ByVal d As NorthwindDataService, ByVal args() As Object)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Products_SingleOrDefault_Failed(ByVal d As NorthwindDataService, ByVal args() As Object, ByVal ex As System.Exception)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Function __Products_SingleOrDefault_PreprocessQuery(ByVal d As NorthwindDataService, ByVal args() As Object) As Global.System.Linq.IQueryable
            ' Like the Products_Single handler, this reads args(1) and returns that query
            ' unchanged, with the same exceptions for a short array or a value of the wrong type.
            Return CType(args(1),Global.System.Linq.IQueryable(Of Product))
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Function __Products_All_CanExecute(ByVal d As NorthwindDataService, ByVal r As Boolean) As Boolean
            ' The caller's r passes straight through for Products_All.
            Return r
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Products_All_Executing(ByVal d As NorthwindDataService, ByVal args() As Object)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Products_All_Executed(ByVal d As NorthwindDataService, ByVal args() As Object)
        End Sub
        
        ''' <summary>
        ''' Gets the exception from a failed Products_All run and takes no action on it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Products_All_Failed(ByVal d As NorthwindDataService, ByVal args() As Object, ByVal ex As System.Exception)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Function __Products_All_PreprocessQuery(ByVal d As NorthwindDataService, ByVal args() As Object) As Global.System.Linq.IQueryable
            ' Unlike the two handlers above, this one reads the query from args(0). A
            ' single-element args is therefore enough here, and the query is returned without
            ' changes.
            Return CType(args(0),Global.System.Linq.IQueryable(Of Product))
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Function __AvailableProducts_CanExecute(ByVal d As NorthwindDataService, ByVal r As Boolean) As Boolean
            ' The caller's r passes straight through for AvailableProducts.
            Return r
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __AvailableProducts_Executing(ByVal d As NorthwindDataService, ByVal args() As Object)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __AvailableProducts_Executed(ByVal d As NorthwindDataService, ByVal args() As Object)
        End Sub
        
        ''' <summary>
        ''' Gets the exception from a failed AvailableProducts run and takes no action on it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __AvailableProducts_Failed(ByVal d As NorthwindDataService, ByVal args() As Object, ByVal ex As System.Exception)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Function __AvailableProducts_PreprocessQuery(ByVal d As NorthwindDataService, ByVal args() As Object) As Global.System.Linq.IQueryable
            ' Returns the query from args(0) as given. This method adds no filtering, so any
            ' narrowing of the result must already be present in the incoming query.
            Return CType(args(0),Global.System.Linq.IQueryable(Of Product))
        End Function
        
    End Class
    
End Class
