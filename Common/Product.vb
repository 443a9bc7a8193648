' Defines the Product entity as a sealed LightSwitch EntityObject whose public properties keep no
' values of their own: every read and write goes through the nested DetailsClass, which keeps one
' storage Data field per property. The nested PropertySetProperties class builds one shared Entry
' per property. Each Entry binds the property name to shared callbacks that reach that instance's
' storage field, report read-only state, validate, read and write the backing IImplementation
' object, and react to changes. PropertySet hands out the per-property objects by looking up those
' Entries. Every constructor path ends in DetailsClass.Initialize, and DetailsClass's shared
' constructor forces the Entries to be built.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports Microsoft.LightSwitch
Imports Microsoft.LightSwitch.Framework
Imports Microsoft.LightSwitch.Framework.Base
Imports Microsoft.LightSwitch.Details.Framework
Imports Microsoft.LightSwitch.Details.Framework.Base
Imports Microsoft.LightSwitch.Internal

''' <summary>
''' The base type takes both Product and its nested DetailsClass as type arguments, so inherited
''' members can return these exact types. NotInheritable keeps the property set fixed to the ten
''' declared here and in IImplementation.
''' </summary>
<GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
Public NotInheritable Class Product
    Inherits EntityObject(Of Product, Product.DetailsClass)

    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    <DebuggerNonUserCode()>
    Public Sub New()
        ' Chains to the entity-set constructor with Nothing, so both constructors share one base
        ' call and one DetailsClass.Initialize step; what a Nothing set means is left to
        ' EntityObject.
        Me.New(Nothing)
    End Sub

    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    <DebuggerNonUserCode()>
    Public Sub New(ByVal entitySet As EntitySet(Of Product))
        MyBase.New(entitySet)
        ' Runs only after MyBase.New has finished, since VB requires the base call first. Both
        ' constructors end here, so every Product, including those made by __Product_CreateNew,
        ' has been passed to Initialize before any caller can read a property.
        DetailsClass.Initialize(Me)
    End Sub

    <DebuggerNonUserCode()>
    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    Private ReadOnly Property Application() As IApplication(Of Global.LightSwitchApplication.DataWorkspace)
        Get
            ' Returns the shared Current application object rather than anything held by this
            ' entity, so every Product sees the same value; the type argument fixes its workspace
            ' type to this project's DataWorkspace.
            Return Global.LightSwitchApplication.Application.Current
        End Get
    End Property

    <DebuggerNonUserCode()>
    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    Private ReadOnly Property DataWorkspace() As Global.LightSwitchApplication.DataWorkspace
        Get
            ' Walks from entity set to data service to workspace through each object's Details,
            ' with no Nothing checks, so a missing link throws NullReferenceException. CType
            ' throws InvalidCastException when the workspace is not a
            ' LightSwitchApplication.DataWorkspace.
            Return CType(Me.Details.EntitySet.Details.DataService.Details.DataWorkspace, Global.LightSwitchApplication.DataWorkspace)
        End Get
    End Property

#Region "Property Setters/Getters"


    ''' <summary>
    ''' Only a getter is declared. This matches the ReadOnly IImplementation.ProductID and the
    ''' Nothing passed as the setter delegate in PropertySetProperties.ProductID, so Product offers
    ''' no way to assign this value.
    ''' </summary>
    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    <DebuggerNonUserCode()>
    Public ReadOnly Property ProductID() As Integer
        Get
            ' Like every accessor below, this passes Me and the shared Entry to
            ' DetailsClass.GetValue. The Entry carries the delegates that reach the storage field
            ' and the backing object, so the property itself holds no state.
            Return DetailsClass.GetValue(Of Integer)(Me, DetailsClass.PropertySetProperties.ProductID)
        End Get
    End Property

    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    <DebuggerNonUserCode()>
    Public Property ProductName() As String
        Get
            Return DetailsClass.GetValue(Of String)(Me, DetailsClass.PropertySetProperties.ProductName)
        End Get
        Set(value As String)
            ' The value goes to DetailsClass.SetValue unchanged, Nothing included. The ProductName
            ' Entry's validate and read-only callbacks do nothing, so this file applies no length
            ' or emptiness rule.
            DetailsClass.SetValue(Of String)(Me, DetailsClass.PropertySetProperties.ProductName, value)
        End Set
    End Property

    <DebuggerNonUserCode()>
    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    Public Property SupplierID() As Nullable(Of Integer)
        Get
            ' The type is Nullable(Of Integer), so Nothing is a legal stored value distinct from
            ' 0. Reading .Value on an empty result throws InvalidOperationException, so callers
            ' check HasValue first.
            Return DetailsClass.GetValue(Of Nullable(Of Integer))(Me, DetailsClass.PropertySetProperties.SupplierID)
        End Get
        Set(value As Nullable(Of Integer))
            DetailsClass.SetValue(Of Nullable(Of Integer))(Me, DetailsClass.PropertySetProperties.SupplierID, value)
        End Set
    End Property

    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    <DebuggerNonUserCode()>
    Public Property CategoryID() As Nullable(Of Integer)
        Get
            Return DetailsClass.GetValue(Of Nullable(Of Integer))(Me, DetailsClass.PropertySetProperties.CategoryID)
        End Get
        Set(value As Nullable(Of Integer))
            ' Changing this type means changing it together in the _CategoryID field, the Entry
            ' and its typed callbacks, PropertySet.CategoryID and IImplementation.CategoryID. A
            ' mismatch in PropertySet alone would still compile and make its TryCast return
            ' Nothing.
            DetailsClass.SetValue(Of Nullable(Of Integer))(Me, DetailsClass.PropertySetProperties.CategoryID, value)
        End Set
    End Property

    <DebuggerNonUserCode()>
    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    Public Property QuantityPerUnit() As String
        Get
            Return DetailsClass.GetValue(Of String)(Me, DetailsClass.PropertySetProperties.QuantityPerUnit)
        End Get
        Set(value As String)
            ' Nothing passes through to SetValue unchanged, and no format is imposed on the text
            ' anywhere in this file.
            DetailsClass.SetValue(Of String)(Me, DetailsClass.PropertySetProperties.QuantityPerUnit, value)
        End Set
    End Property

    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    <DebuggerNonUserCode()>
    Public Property UnitPrice() As Nullable(Of Decimal)
        Get
            Return DetailsClass.GetValue(Of Nullable(Of Decimal))(Me, DetailsClass.PropertySetProperties.UnitPrice)
        End Get
        Set(value As Nullable(Of Decimal))
            ' Decimal keeps base-10 fractions exact, so 0.1 added ten times totals exactly 1.0,
            ' unlike Double. Nothing here rounds the value, and Nothing means no price rather than
            ' 0.
            DetailsClass.SetValue(Of Nullable(Of Decimal))(Me, DetailsClass.PropertySetProperties.UnitPrice, value)
        End Set
    End Property

    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    <DebuggerNonUserCode()>
    Public Property UnitsInStock() As Nullable(Of Short)
        Get
            Return DetailsClass.GetValue(Of Nullable(Of Short))(Me, DetailsClass.PropertySetProperties.UnitsInStock)
        End Get
        Set(value As Nullable(Of Short))
            ' Short holds -32768 to 32767. A caller converting a larger Integer such as 40000 with
            ' CShort gets OverflowException before SetValue is reached, and Nothing stays distinct
            ' from 0.
            DetailsClass.SetValue(Of Nullable(Of Short))(Me, DetailsClass.PropertySetProperties.UnitsInStock, value)
        End Set
    End Property

    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    <DebuggerNonUserCode()>
    Public Property UnitsOnOrder() As Nullable(Of Short)
        Get
            Return DetailsClass.GetValue(Of Nullable(Of Short))(Me, DetailsClass.PropertySetProperties.UnitsOnOrder)
        End Get
        Set(value As Nullable(Of Short))
            ' Has the same Nullable(Of Short) range as UnitsInStock. This file keeps no relation
            ' between the two, so nothing ties units on order to stock or to ReorderLevel.
            DetailsClass.SetValue(Of Nullable(Of Short))(Me, DetailsClass.PropertySetProperties.UnitsOnOrder, value)
        End Set
    End Property

    <DebuggerNonUserCode()>
    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    Public Property ReorderLevel() As Nullable(Of Short)
        Get
            Return DetailsClass.GetValue(Of Nullable(Of Short))(Me, DetailsClass.PropertySetProperties.ReorderLevel)
        End Get
        Set(value As Nullable(Of Short))
            ' Nothing in this file compares ReorderLevel with UnitsInStock, and
            ' _ReorderLevel_Validate, the hook that receives a results builder for this property,
            ' is empty.
            DetailsClass.SetValue(Of Nullable(Of Short))(Me, DetailsClass.PropertySetProperties.ReorderLevel, value)
        End Set
    End Property

    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    <DebuggerNonUserCode()>
    Public Property Discontinued() As Boolean
        Get
            Return DetailsClass.GetValue(Of Boolean)(Me, DetailsClass.PropertySetProperties.Discontinued)
        End Get
        Set(value As Boolean)
            ' This is a plain Boolean with no empty state: assigning Nothing to a Boolean in VB
            ' yields False, so the setter receives False in that case.
            DetailsClass.SetValue(Of Boolean)(Me, DetailsClass.PropertySetProperties.Discontinued, value)
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Holds the per-instance storage for every Product property plus the shared metadata that
    ''' tells the EntityDetails base how to reach it. It stays Public because Product's public base
    ''' type names it, and EditorBrowsable Never hides it from editor completion lists.
    ''' </summary>
    <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
    <DebuggerNonUserCode()>
    <EditorBrowsable(EditorBrowsableState.Never)>
    Public NotInheritable Class DetailsClass

        Inherits EntityDetails(Of Product, Product.DetailsClass, Product.DetailsClass.IImplementation, Product.DetailsClass.PropertySet, EntityCommandSet(Of Product, Product.DetailsClass), EntityMethodSet(Of Product, Product.DetailsClass))

        ''' <summary>
        ''' There is one Data field per entity property, each typed to match its public property.
        ''' PropertySetProperties is nested here, so its shared _X_Stub methods can hand these
        ''' private fields to callbacks. DebuggerBrowsable Never keeps the fields out of debugger
        ''' views.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _ProductID As EntityStorageProperty(Of Product, Product.DetailsClass, Integer).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _ProductName As EntityStorageProperty(Of Product, Product.DetailsClass, String).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _SupplierID As EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Integer)).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _CategoryID As EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Integer)).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _QuantityPerUnit As EntityStorageProperty(Of Product, Product.DetailsClass, String).Data
        ''' <summary>
        ''' Nullable(Of Decimal) here must stay identical to the UnitPrice Entry's type argument,
        ''' since _UnitPrice_Stub passes this field to a callback typed on that Entry's Data.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _UnitPrice As EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Decimal)).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _UnitsInStock As EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Short)).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _UnitsOnOrder As EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Short)).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _ReorderLevel As EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Short)).Data
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private _Discontinued As EntityStorageProperty(Of Product, Product.DetailsClass, Boolean).Data

        ''' <summary>
        ''' Reading one Shared field of PropertySetProperties runs all of that class's Shared
        ''' field initializers, so every property entry is built the first time DetailsClass
        ''' itself is initialized. Which field is read does not matter; the local initializeEntry
        ''' exists only so the read has somewhere to go.
        ''' </summary>
        Shared Sub New()
            Dim initializeEntry As EntityStorageProperty(Of Product, DetailsClass, Integer).Entry = _
                                                PropertySetProperties.ProductID
        End Sub

        ''' <summary>
        ''' Registered as the create delegate of __ProductEntry. It uses the entity-set constructor,
        ''' so a Product built this way also passes through DetailsClass.Initialize.
        ''' </summary>
        Private Shared Function __Product_CreateNew(es As EntitySet(Of Product)) As Product
            Return New Product(es)
        End Function

        ''' <summary>
        ''' Registered as the created callback; its body is empty, so this entity adds no work at
        ''' that point.
        ''' </summary>
        Private Shared Sub __Product_Created(e As Product)
        End Sub

        Private Shared Function __Product_AllowSaveWithErrors(e As Product) As Boolean
            ' Returns False for every Product whatever its state, and is registered as the third
            ' __ProductEntry delegate, the one named for allowing saves with errors.
            Return False
        End Function

        ''' <summary>
        ''' Built once during DetailsClass's shared field initialization, which VB runs before the
        ''' shared constructor body. The three delegates go in the order create, created,
        ''' allow-save-with-errors, and the Entry constructor's parameter order fixes each one's
        ''' role.
        ''' </summary>
        <DebuggerBrowsable(DebuggerBrowsableState.Never)>
        Private Shared ReadOnly __ProductEntry As New EntityDetails(Of Product, DetailsClass).Entry( _
                                                         AddressOf __Product_CreateNew, _
                                                         AddressOf __Product_Created, _
                                                         AddressOf __Product_AllowSaveWithErrors)

        ''' <summary>
        ''' Takes no arguments and does no work beyond the base constructor, so the storage fields
        ''' keep their default values at this point.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Shadows replaces the base member by name with one typed to this entity's command set, so
        ''' callers need no cast; the value is simply MyBase.Commands.
        ''' </summary>
        Public Shadows ReadOnly Property Commands() As EntityCommandSet(Of Product, DetailsClass)
            Get
                Return MyBase.Commands
            End Get
        End Property

        Public Shadows ReadOnly Property Methods() As EntityMethodSet(Of Product, DetailsClass)
            Get
                Return MyBase.Methods
            End Get
        End Property

        ''' <summary>
        ''' Returns the base Properties value typed as this entity's PropertySet, which gives
        ''' callers the named per-property accessors below; Commands and Methods follow the same
        ''' Shadows pattern.
        ''' </summary>
        Public Shadows ReadOnly Property Properties() As Product.DetailsClass.PropertySet
            Get
                Return MyBase.Properties
            End Get
        End Property


        <DebuggerNonUserCode()>
        <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
        <EditorBrowsable(EditorBrowsableState.Never)>
        Public NotInheritable Class PropertySet

            Inherits EntityPropertySet(Of Product, Product.DetailsClass)

            Public Sub New()
            End Sub

            Public ReadOnly Property ProductID() As _
                                    EntityStorageProperty(Of Product, DetailsClass, Integer)
                Get
                    ' GetItem is keyed by the shared Entry object, not by a name string. TryCast
                    ' returns Nothing instead of throwing when the item is Nothing or of another
                    ' type, so a Nothing result here means the lookup and the declared type
                    ' disagree.
                    Return TryCast(MyBase.GetItem( _
                           PropertySetProperties.ProductID), _
                            EntityStorageProperty(Of Product, DetailsClass, Integer))
                End Get
            End Property

            Public ReadOnly Property ProductName() As _
                                    EntityStorageProperty(Of Product, DetailsClass, String)
                Get
                    Return TryCast(MyBase.GetItem( _
                           PropertySetProperties.ProductName), _
                            EntityStorageProperty(Of Product, DetailsClass, String))
                End Get
            End Property

            Public ReadOnly Property SupplierID() As _
                                    EntityStorageProperty(Of Product, DetailsClass, System.Nullable(Of Integer))
                Get
                    Return TryCast(MyBase.GetItem( _
                           PropertySetProperties.SupplierID), _
                            EntityStorageProperty(Of Product, DetailsClass, System.Nullable(Of Integer)))
                End Get
            End Property

            Public ReadOnly Property CategoryID() As _
                                    EntityStorageProperty(Of Product, DetailsClass, System.Nullable(Of Integer))
                Get
                    Return TryCast(MyBase.GetItem( _
                           PropertySetProperties.CategoryID), _
                            EntityStorageProperty(Of Product, DetailsClass, System.Nullable(Of Integer)))
                End Get
            End Property

            Public ReadOnly Property QuantityPerUnit() As _
                                    EntityStorageProperty(Of Product, DetailsClass, String)
                Get
                    Return TryCast(MyBase.GetItem( _
                           PropertySetProperties.QuantityPerUnit), _
                            EntityStorageProperty(Of Product, DetailsClass, String))
                End Get
            End Property

            Public ReadOnly Property UnitPrice() As _
                                    EntityStorageProperty(Of Product, DetailsClass, System.Nullable(Of Decimal))
                Get
                    Return TryCast(MyBase.GetItem( _
                           PropertySetProperties.UnitPrice), _
                            EntityStorageProperty(Of Product, DetailsClass, System.Nullable(Of Decimal)))
                End Get
            End Property

            Public ReadOnly Property UnitsInStock() As _
                                    EntityStorageProperty(Of Product, DetailsClass, System.Nullable(Of Short))
                Get
                    Return TryCast(MyBase.GetItem( _
                           PropertySetProperties.UnitsInStock), _
                            EntityStorageProperty(Of Product, DetailsClass, System.Nullable(Of Short)))
                End Get
            End Property

            Public ReadOnly Property UnitsOnOrder() As _
                                    EntityStorageProperty(Of Product, DetailsClass, System.Nullable(Of Short))
                Get
                    Return TryCast(MyBase.GetItem( _
                           PropertySetProperties.UnitsOnOrder), _
                            EntityStorageProperty(Of Product, DetailsClass, System.Nullable(Of Short)))
                End Get
            End Property

            Public ReadOnly Property ReorderLevel() As _
                                    EntityStorageProperty(Of Product, DetailsClass, System.Nullable(Of Short))
                Get
                    Return TryCast(MyBase.GetItem( _
                           PropertySetProperties.ReorderLevel), _
                            EntityStorageProperty(Of Product, DetailsClass, System.Nullable(Of Short)))
                End Get
            End Property

            Public ReadOnly Property Discontinued() As _
                                    EntityStorageProperty(Of Product, DetailsClass, Boolean)
                Get
                    ' This is the last of ten accessors, one per IImplementation member. Adding a
                    ' property means adding an accessor here along with its storage field, Entry,
                    ' callbacks and interface member.
                    Return TryCast(MyBase.GetItem( _
                           PropertySetProperties.Discontinued), _
                            EntityStorageProperty(Of Product, DetailsClass, Boolean))
                End Get
            End Property

        End Class

        <DebuggerNonUserCode()>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>
        Friend Class PropertySetProperties

            <DebuggerNonUserCode()>
            Public Sub New()
            End Sub


            ''' <summary>
            ''' Takes seven arguments in the order the Entry constructor expects: the property name,
            ''' storage stub, read-only test, validator, implementation getter, implementation
            ''' setter and change handler. ProductID is the only Entry given Nothing for the setter,
            ''' matching the ReadOnly IImplementation.ProductID.
            ''' </summary>
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly ProductID As _
                EntityStorageProperty(Of Product, Product.DetailsClass, Integer).Entry _
                    = New EntityStorageProperty(Of Product, Product.DetailsClass, Integer).Entry( _
                                                    "ProductID", _
                                                    AddressOf _ProductID_Stub, _
                                                    AddressOf _ProductID_ComputeIsReadOnly, _
                                                    AddressOf _ProductID_Validate, _
                                                    AddressOf _ProductID_GetImplementationValue, _
                                                    Nothing, _
                                                    AddressOf _ProductID_OnValueChanged)

            Private Shared Sub _ProductID_Stub( _
                    ByVal c As DetailsCallback(Of Product.DetailsClass, _
                                EntityStorageProperty(Of Product, Product.DetailsClass, Integer).Data), _
                    ByVal d As Product.DetailsClass, ByVal state As Object)
                ' This passes the callback this instance's DetailsClass, its private storage
                ' field for ProductID, and state unchanged. That lets shared code work on
                ' per-instance storage without reflection.
                c(d, d._ProductID, state)
            End Sub

            Private Shared Function _ProductID_ComputeIsReadOnly(e As Product) As Boolean
                ' Returns False unconditionally, so ProductID's read-only treatment rests on the
                ' absent setter. Every other property's read-only callback also returns False.
                Return False
            End Function

            ''' <summary>
            ''' Adds nothing to results, so ProductID contributes no validation errors from this
            ''' file; the same holds for every other _X_Validate below.
            ''' </summary>
            Private Shared Sub _ProductID_Validate(e As Product, _
                            results As EntityValidationResultsBuilder)

            End Sub

            Private Shared Function _ProductID_GetImplementationValue(d As Product.DetailsClass) As Integer
                ' Reads straight from d.ImplementationEntity, the backing object; no conversion is
                ' needed because IImplementation.ProductID is already Integer.
                Return d.ImplementationEntity.ProductID
            End Function

            ''' <summary>
            ''' Empty, so a change to ProductID triggers no follow-up work in this entity; every
            ''' _X_OnValueChanged below is empty too.
            ''' </summary>
            Private Shared Sub _ProductID_OnValueChanged(e As Product)
            End Sub


            ''' <summary>
            ''' Same layout as the ProductID Entry, but with a real setter delegate, so ProductName
            ''' can be written through to the backing object.
            ''' </summary>
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly ProductName As _
                EntityStorageProperty(Of Product, Product.DetailsClass, String).Entry _
                    = New EntityStorageProperty(Of Product, Product.DetailsClass, String).Entry( _
                                                    "ProductName", _
                                                    AddressOf _ProductName_Stub, _
                                                    AddressOf _ProductName_ComputeIsReadOnly, _
                                                    AddressOf _ProductName_Validate, _
                                                    AddressOf _ProductName_GetImplementationValue, _
                                                    AddressOf _ProductName_SetImplementationValue, _
                                                    AddressOf _ProductName_OnValueChanged)

            Private Shared Sub _ProductName_Stub( _
                    ByVal c As DetailsCallback(Of Product.DetailsClass, _
                                EntityStorageProperty(Of Product, Product.DetailsClass, String).Data), _
                    ByVal d As Product.DetailsClass, ByVal state As Object)
                ' Follows the same pattern as _ProductID_Stub; the field passed must be the one
                ' whose type matches this Entry, here _ProductName.
                c(d, d._ProductName, state)
            End Sub

            Private Shared Function _ProductName_ComputeIsReadOnly(e As Product) As Boolean
                Return False
            End Function

            Private Shared Sub _ProductName_Validate(e As Product, _
                            results As EntityValidationResultsBuilder)

            End Sub

            Private Shared Function _ProductName_GetImplementationValue(d As Product.DetailsClass) As String
                ' Returns whatever the backing object holds, Nothing included, with no default
                ' substituted.
                Return d.ImplementationEntity.ProductName
            End Function

            Private Shared Sub _ProductName_SetImplementationValue(d As Product.DetailsClass, v As String)
                ' Writes the value through to the backing object unchanged, Nothing included; no
                ' trimming or length check happens here.
                d.ImplementationEntity.ProductName = v
            End Sub

            Private Shared Sub _ProductName_OnValueChanged(e As Product)
            End Sub


            ''' <summary>
            ''' The SupplierID and CategoryID Entries have identical shape: only the name string,
            ''' the delegates and the field their stubs pass differ.
            ''' </summary>
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly SupplierID As _
                EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Integer)).Entry _
                    = New EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Integer)).Entry( _
                                                    "SupplierID", _
                                                    AddressOf _SupplierID_Stub, _
                                                    AddressOf _SupplierID_ComputeIsReadOnly, _
                                                    AddressOf _SupplierID_Validate, _
                                                    AddressOf _SupplierID_GetImplementationValue, _
                                                    AddressOf _SupplierID_SetImplementationValue, _
                                                    AddressOf _SupplierID_OnValueChanged)

            Private Shared Sub _SupplierID_Stub( _
                    ByVal c As DetailsCallback(Of Product.DetailsClass, _
                                EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Integer)).Data), _
                    ByVal d As Product.DetailsClass, ByVal state As Object)
                c(d, d._SupplierID, state)
            End Sub

            Private Shared Function _SupplierID_ComputeIsReadOnly(e As Product) As Boolean
                Return False
            End Function

            Private Shared Sub _SupplierID_Validate(e As Product, _
                            results As EntityValidationResultsBuilder)

            End Sub

            Private Shared Function _SupplierID_GetImplementationValue(d As Product.DetailsClass) As System.Nullable(Of Integer)
                ' Returns the backing Nullable(Of Integer) as it is, so an empty SupplierID comes
                ' back as Nothing, not 0.
                Return d.ImplementationEntity.SupplierID
            End Function

            Private Shared Sub _SupplierID_SetImplementationValue(d As Product.DetailsClass, v As System.Nullable(Of Integer))
                ' Assigns without unwrapping, so Nothing stays Nothing and no HasValue check is
                ' needed at this step.
                d.ImplementationEntity.SupplierID = v
            End Sub

            Private Shared Sub _SupplierID_OnValueChanged(e As Product)
            End Sub


            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly CategoryID As _
                EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Integer)).Entry _
                    = New EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Integer)).Entry( _
                                                    "CategoryID", _
                                                    AddressOf _CategoryID_Stub, _
                                                    AddressOf _CategoryID_ComputeIsReadOnly, _
                                                    AddressOf _CategoryID_Validate, _
                                                    AddressOf _CategoryID_GetImplementationValue, _
                                                    AddressOf _CategoryID_SetImplementationValue, _
                                                    AddressOf _CategoryID_OnValueChanged)

            Private Shared Sub _CategoryID_Stub( _
                    ByVal c As DetailsCallback(Of Product.DetailsClass, _
                                EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Integer)).Data), _
                    ByVal d As Product.DetailsClass, ByVal state As Object)
                c(d, d._CategoryID, state)
            End Sub

            Private Shared Function _CategoryID_ComputeIsReadOnly(e As Product) As Boolean
                Return False
            End Function

            Private Shared Sub _CategoryID_Validate(e As Product, _
                            results As EntityValidationResultsBuilder)

            End Sub

            Private Shared Function _CategoryID_GetImplementationValue(d As Product.DetailsClass) As System.Nullable(Of Integer)
                Return d.ImplementationEntity.CategoryID
            End Function

            Private Shared Sub _CategoryID_SetImplementationValue(d As Product.DetailsClass, v As System.Nullable(Of Integer))
                d.ImplementationEntity.CategoryID = v
            End Sub

            Private Shared Sub _CategoryID_OnValueChanged(e As Product)
            End Sub


            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly QuantityPerUnit As _
                EntityStorageProperty(Of Product, Product.DetailsClass, String).Entry _
                    = New EntityStorageProperty(Of Product, Product.DetailsClass, String).Entry( _
                                                    "QuantityPerUnit", _
                                                    AddressOf _QuantityPerUnit_Stub, _
                                                    AddressOf _QuantityPerUnit_ComputeIsReadOnly, _
                                                    AddressOf _QuantityPerUnit_Validate, _
                                                    AddressOf _QuantityPerUnit_GetImplementationValue, _
                                                    AddressOf _QuantityPerUnit_SetImplementationValue, _
                                                    AddressOf _QuantityPerUnit_OnValueChanged)

            Private Shared Sub _QuantityPerUnit_Stub( _
                    ByVal c As DetailsCallback(Of Product.DetailsClass, _
                                EntityStorageProperty(Of Product, Product.DetailsClass, String).Data), _
                    ByVal d As Product.DetailsClass, ByVal state As Object)
                ' Passes _QuantityPerUnit. Passing _ProductName here would also compile, because
                ' both are String storage, but it would bind QuantityPerUnit to the wrong field.
                c(d, d._QuantityPerUnit, state)
            End Sub

            Private Shared Function _QuantityPerUnit_ComputeIsReadOnly(e As Product) As Boolean
                Return False
            End Function

            Private Shared Sub _QuantityPerUnit_Validate(e As Product, _
                            results As EntityValidationResultsBuilder)

            End Sub

            Private Shared Function _QuantityPerUnit_GetImplementationValue(d As Product.DetailsClass) As String
                Return d.ImplementationEntity.QuantityPerUnit
            End Function

            Private Shared Sub _QuantityPerUnit_SetImplementationValue(d As Product.DetailsClass, v As String)
                d.ImplementationEntity.QuantityPerUnit = v
            End Sub

            Private Shared Sub _QuantityPerUnit_OnValueChanged(e As Product)
            End Sub


            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly UnitPrice As _
                EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Decimal)).Entry _
                    = New EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Decimal)).Entry( _
                                                    "UnitPrice", _
                                                    AddressOf _UnitPrice_Stub, _
                                                    AddressOf _UnitPrice_ComputeIsReadOnly, _
                                                    AddressOf _UnitPrice_Validate, _
                                                    AddressOf _UnitPrice_GetImplementationValue, _
                                                    AddressOf _UnitPrice_SetImplementationValue, _
                                                    AddressOf _UnitPrice_OnValueChanged)

            Private Shared Sub _UnitPrice_Stub( _
                    ByVal c As DetailsCallback(Of Product.DetailsClass, _
                                EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Decimal)).Data), _
                    ByVal d As Product.DetailsClass, ByVal state As Object)
                c(d, d._UnitPrice, state)
            End Sub

            Private Shared Function _UnitPrice_ComputeIsReadOnly(e As Product) As Boolean
                Return False
            End Function

            Private Shared Sub _UnitPrice_Validate(e As Product, _
                            results As EntityValidationResultsBuilder)

            End Sub

            Private Shared Function _UnitPrice_GetImplementationValue(d As Product.DetailsClass) As System.Nullable(Of Decimal)
                ' A Nothing value on the backing object comes back as Nothing, not 0D.
                Return d.ImplementationEntity.UnitPrice
            End Function

            Private Shared Sub _UnitPrice_SetImplementationValue(d As Product.DetailsClass, v As System.Nullable(Of Decimal))
                ' Passes the Decimal through with no rounding or scale change, so 12.345 reaches
                ' the backing object as 12.345.
                d.ImplementationEntity.UnitPrice = v
            End Sub

            Private Shared Sub _UnitPrice_OnValueChanged(e As Product)
            End Sub


            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly UnitsInStock As _
                EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Short)).Entry _
                    = New EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Short)).Entry( _
                                                    "UnitsInStock", _
                                                    AddressOf _UnitsInStock_Stub, _
                                                    AddressOf _UnitsInStock_ComputeIsReadOnly, _
                                                    AddressOf _UnitsInStock_Validate, _
                                                    AddressOf _UnitsInStock_GetImplementationValue, _
                                                    AddressOf _UnitsInStock_SetImplementationValue, _
                                                    AddressOf _UnitsInStock_OnValueChanged)

            Private Shared Sub _UnitsInStock_Stub( _
                    ByVal c As DetailsCallback(Of Product.DetailsClass, _
                                EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Short)).Data), _
                    ByVal d As Product.DetailsClass, ByVal state As Object)
                c(d, d._UnitsInStock, state)
            End Sub

            Private Shared Function _UnitsInStock_ComputeIsReadOnly(e As Product) As Boolean
                Return False
            End Function

            Private Shared Sub _UnitsInStock_Validate(e As Product, _
                            results As EntityValidationResultsBuilder)

            End Sub

            Private Shared Function _UnitsInStock_GetImplementationValue(d As Product.DetailsClass) As System.Nullable(Of Short)
                Return d.ImplementationEntity.UnitsInStock
            End Function

            Private Shared Sub _UnitsInStock_SetImplementationValue(d As Product.DetailsClass, v As System.Nullable(Of Short))
                ' Writes the Short through unchanged; the Short type has already confined the
                ' value to -32768 through 32767 before this call.
                d.ImplementationEntity.UnitsInStock = v
            End Sub

            Private Shared Sub _UnitsInStock_OnValueChanged(e As Product)
            End Sub


            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly UnitsOnOrder As _
                EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Short)).Entry _
                    = New EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Short)).Entry( _
                                                    "UnitsOnOrder", _
                                                    AddressOf _UnitsOnOrder_Stub, _
                                                    AddressOf _UnitsOnOrder_ComputeIsReadOnly, _
                                                    AddressOf _UnitsOnOrder_Validate, _
                                                    AddressOf _UnitsOnOrder_GetImplementationValue, _
                                                    AddressOf _UnitsOnOrder_SetImplementationValue, _
                                                    AddressOf _UnitsOnOrder_OnValueChanged)

            Private Shared Sub _UnitsOnOrder_Stub( _
                    ByVal c As DetailsCallback(Of Product.DetailsClass, _
                                EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Short)).Data), _
                    ByVal d As Product.DetailsClass, ByVal state As Object)
                ' Three Nullable(Of Short) fields share this callback type, so the compiler cannot
                ' catch _UnitsInStock or _ReorderLevel being passed here by mistake; only the
                ' field name ties the Entry to its storage.
                c(d, d._UnitsOnOrder, state)
            End Sub

            Private Shared Function _UnitsOnOrder_ComputeIsReadOnly(e As Product) As Boolean
                Return False
            End Function

            Private Shared Sub _UnitsOnOrder_Validate(e As Product, _
                            results As EntityValidationResultsBuilder)

            End Sub

            Private Shared Function _UnitsOnOrder_GetImplementationValue(d As Product.DetailsClass) As System.Nullable(Of Short)
                Return d.ImplementationEntity.UnitsOnOrder
            End Function

            Private Shared Sub _UnitsOnOrder_SetImplementationValue(d As Product.DetailsClass, v As System.Nullable(Of Short))
                d.ImplementationEntity.UnitsOnOrder = v
            End Sub

            Private Shared Sub _UnitsOnOrder_OnValueChanged(e As Product)
            End Sub


            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly ReorderLevel As _
                EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Short)).Entry _
                    = New EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Short)).Entry( _
                                                    "ReorderLevel", _
                                                    AddressOf _ReorderLevel_Stub, _
                                                    AddressOf _ReorderLevel_ComputeIsReadOnly, _
                                                    AddressOf _ReorderLevel_Validate, _
                                                    AddressOf _ReorderLevel_GetImplementationValue, _
                                                    AddressOf _ReorderLevel_SetImplementationValue, _
                                                    AddressOf _ReorderLevel_OnValueChanged)

            Private Shared Sub _ReorderLevel_Stub( _
                    ByVal c As DetailsCallback(Of Product.DetailsClass, _
                                EntityStorageProperty(Of Product, Product.DetailsClass, System.Nullable(Of Short)).Data), _
                    ByVal d As Product.DetailsClass, ByVal state As Object)
                c(d, d._ReorderLevel, state)
            End Sub

            Private Shared Function _ReorderLevel_ComputeIsReadOnly(e As Product) As Boolean
                Return False
            End Function

            Private Shared Sub _ReorderLevel_Validate(e As Product, _
                            results As EntityValidationResultsBuilder)

            End Sub

            Private Shared Function _ReorderLevel_GetImplementationValue(d As Product.DetailsClass) As System.Nullable(Of Short)
                Return d.ImplementationEntity.ReorderLevel
            End Function

            Private Shared Sub _ReorderLevel_SetImplementationValue(d As Product.DetailsClass, v As System.Nullable(Of Short))
                ' Uses the same write-through as the other Nullable(Of Short) setters;
                ' ReorderLevel is never derived from the stock counts here.
                d.ImplementationEntity.ReorderLevel = v
            End Sub

            Private Shared Sub _ReorderLevel_OnValueChanged(e As Product)
            End Sub


            ''' <summary>
            ''' This is the last of ten Entries. Each is created once during PropertySetProperties'
            ''' shared initialization and shared by every Product instance.
            ''' </summary>
            <DebuggerBrowsable(DebuggerBrowsableState.Never)>
            Public Shared ReadOnly Discontinued As _
                EntityStorageProperty(Of Product, Product.DetailsClass, Boolean).Entry _
                    = New EntityStorageProperty(Of Product, Product.DetailsClass, Boolean).Entry( _
                                                    "Discontinued", _
                                                    AddressOf _Discontinued_Stub, _
                                                    AddressOf _Discontinued_ComputeIsReadOnly, _
                                                    AddressOf _Discontinued_Validate, _
                                                    AddressOf _Discontinued_GetImplementationValue, _
                                                    AddressOf _Discontinued_SetImplementationValue, _
                                                    AddressOf _Discontinued_OnValueChanged)

            Private Shared Sub _Discontinued_Stub( _
                    ByVal c As DetailsCallback(Of Product.DetailsClass, _
                                EntityStorageProperty(Of Product, Product.DetailsClass, Boolean).Data), _
                    ByVal d As Product.DetailsClass, ByVal state As Object)
                ' Stub for the only Boolean property; like every stub, it does no work beyond
                ' choosing the field.
                c(d, d._Discontinued, state)
            End Sub

            Private Shared Function _Discontinued_ComputeIsReadOnly(e As Product) As Boolean
                Return False
            End Function

            Private Shared Sub _Discontinued_Validate(e As Product, _
                            results As EntityValidationResultsBuilder)

            End Sub

            Private Shared Function _Discontinued_GetImplementationValue(d As Product.DetailsClass) As Boolean
                ' Returns the backing Boolean; because the type is not Nullable, the backing
                ' object cannot report an empty Discontinued.
                Return d.ImplementationEntity.Discontinued
            End Function

            Private Shared Sub _Discontinued_SetImplementationValue(d As Product.DetailsClass, v As Boolean)
                d.ImplementationEntity.Discontinued = v
            End Sub

            Private Shared Sub _Discontinued_OnValueChanged(e As Product)
            End Sub

        End Class


        ''' <summary>
        ''' Contract for the backing object that DetailsClass reads and writes through
        ''' ImplementationEntity. Each _X_GetImplementationValue and _X_SetImplementationValue above
        ''' calls one of these members, so names and types must match exactly.
        ''' </summary>
        Public Interface IImplementation
            Inherits IEntityImplementation

            ''' <summary>
            ''' Declared ReadOnly, which is why PropertySetProperties.ProductID gets Nothing for its
            ''' setter and Product.ProductID has no Set block.
            ''' </summary>
            ReadOnly Property ProductID() As Integer
            Property ProductName() As String
            Property SupplierID() As System.Nullable(Of Integer)
            Property CategoryID() As System.Nullable(Of Integer)
            Property QuantityPerUnit() As String
            Property UnitPrice() As System.Nullable(Of Decimal)
            Property UnitsInStock() As System.Nullable(Of Short)
            Property UnitsOnOrder() As System.Nullable(Of Short)
            Property ReorderLevel() As System.Nullable(Of Short)
            Property Discontinued() As Boolean
        End Interface

    End Class

End Class
