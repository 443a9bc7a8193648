' Stand-in for the LightSwitch runtime: entities, their details, storage properties and
' validation. Only what the two parts, the host and the jobs call.

Namespace Microsoft.LightSwitch

    ''' <summary>
    ''' This builder has no members in this stub, unlike LightSwitch, where validation code adds
    ''' entity and property errors to it.
    ''' </summary>
    Public Class EntityValidationResultsBuilder
    End Class

    Public Class EntitySetValidationResultsBuilder
    End Class

End Namespace

Namespace Microsoft.LightSwitch.Framework.Base

    Friend Enum EntityState
        Unchanged
        Added
        Modified
        Deleted
    End Enum

    ''' <summary>
    ''' An entity. Its values are kept in its details' Data fields; its implementation entity is
    ''' touched only when it is loaded or saved.
    ''' </summary>
    Public MustInherit Class EntityObject
        Friend ReadOnly OwnerSet As EntitySet
        Friend State As EntityState
        Friend ImplementationEntity As IEntityImplementation

        Protected Sub New(entitySet As EntitySet)
            OwnerSet = entitySet
        End Sub

        ''' <summary>Marks the entity deleted; an added one simply leaves its set.</summary>
        Public Sub Delete()
            If State = EntityState.Added Then
                OwnerSet.Entities.Remove(Me)
            Else
                State = EntityState.Deleted
            End If
        End Sub

        Friend MustOverride Sub LoadValues()
        Friend MustOverride Sub StoreValues()
        Friend MustOverride Sub ValidateValues()
    End Class

    Public MustInherit Class EntityObject(Of E As EntityObject(Of E, D), D As {EntityDetails(Of E, D), New})
        Inherits EntityObject

        Friend _details As D

        Protected Sub New(entitySet As EntitySet(Of E))
            MyBase.New(entitySet)
        End Sub

        Public ReadOnly Property Details As D
            Get
                Return _details
            End Get
        End Property

        Friend Overrides Sub LoadValues()
            For Each p In EntityDetails(Of E, D).StorageEntries
                p.Load(_details)
            Next
        End Sub

        Friend Overrides Sub StoreValues()
            For Each p In EntityDetails(Of E, D).StorageEntries
                p.Store(_details)
            Next
        End Sub

        Friend Overrides Sub ValidateValues()
            For Each p In EntityDetails(Of E, D).StorageEntries
                p.Validate(DirectCast(Me, E))
            Next
        End Sub
    End Class

End Namespace

Namespace Microsoft.LightSwitch.Details.Framework.Base

    Public MustInherit Class EntityDetails(Of E As EntityObject(Of E, D), D As {EntityDetails(Of E, D), New})
        Friend Shared ReadOnly StorageEntries As New List(Of IStorageEntry(Of E, D))
        Friend Entity As E

        Public ReadOnly Property EntitySet As Global.Microsoft.LightSwitch.Framework.EntitySet(Of E)
            Get
                Return DirectCast(Entity.OwnerSet, Global.Microsoft.LightSwitch.Framework.EntitySet(Of E))
            End Get
        End Property

        Public Class Entry
            Public Sub New(createNew As Func(Of Global.Microsoft.LightSwitch.Framework.EntitySet(Of E), E), created As Action(Of E), allowSaveWithErrors As Func(Of E, Boolean))
                Global.Microsoft.LightSwitch.Framework.EntitySet(Of E).CreateNew = createNew
                Global.Microsoft.LightSwitch.Framework.EntitySet(Of E).Created = created
            End Sub
        End Class

        Public Shared Sub Initialize(entity As E)
            entity._details = New D()
            entity._details.Entity = entity
        End Sub

        Public Shared Function GetValue(Of T)(entity As E, entry As EntityStorageProperty(Of E, D, T).Entry) As T
            Return entry.GetValue(entity._details)
        End Function

        Public Shared Sub SetValue(Of T)(entity As E, entry As EntityStorageProperty(Of E, D, T).Entry, value As T)
            entry.Assign(entity, value)
        End Sub
    End Class

    Public MustInherit Class EntityDetails(Of E As EntityObject(Of E, D), D As {EntityDetails(Of E, D), New}, I As IEntityImplementation, P As {DetailsSet(Of D), New}, C As {DetailsSet(Of D), New}, M As {DetailsSet(Of D), New})
        Inherits EntityDetails(Of E, D)

        Public ReadOnly Property Properties As P
        Public ReadOnly Property Commands As C
        Public ReadOnly Property Methods As M

        Protected Sub New()
            Properties = DetailsSet(Of D).Create(Of P)(Me)
            Commands = DetailsSet(Of D).Create(Of C)(Me)
            Methods = DetailsSet(Of D).Create(Of M)(Me)
        End Sub

        Public ReadOnly Property ImplementationEntity As I
            Get
                Return DirectCast(Entity.ImplementationEntity, I)
            End Get
        End Property
    End Class

    Public Class EntityPropertySet(Of E, D)
        Inherits DetailsSet(Of D)
    End Class

    Public Class EntityCommandSet(Of E, D)
        Inherits DetailsSet(Of D)
    End Class

    Public Class EntityMethodSet(Of E, D)
        Inherits DetailsSet(Of D)
    End Class

End Namespace

Namespace Microsoft.LightSwitch.Details.Framework

    Friend Interface IStorageEntry(Of E, D)
        Sub Load(details As D)
        Sub Store(details As D)
        Sub Validate(entity As E)
    End Interface

    Public Class EntityStorageProperty(Of E As EntityObject(Of E, D), D As {EntityDetails(Of E, D), New}, T)
        Inherits DetailsItem(Of D, EntityStorageProperty(Of E, D, T), T)

        Public Shadows Class Entry
            Inherits DetailsItem(Of D, EntityStorageProperty(Of E, D, T), T).Entry
            Implements IStorageEntry(Of E, D)

            Private ReadOnly _computeIsReadOnly As Func(Of E, Boolean)
            Private ReadOnly _validate As Action(Of E, EntityValidationResultsBuilder)
            Private ReadOnly _getImplementationValue As Func(Of D, T)
            Private ReadOnly _setImplementationValue As Action(Of D, T)
            Private ReadOnly _onValueChanged As Action(Of E)

            Public Sub New(name As String, stub As DetailsStub(Of D, Data), computeIsReadOnly As Func(Of E, Boolean), validate As Action(Of E, EntityValidationResultsBuilder), getImplementationValue As Func(Of D, T), setImplementationValue As Action(Of D, T), onValueChanged As Action(Of E))
                MyBase.New(name, stub)
                _computeIsReadOnly = computeIsReadOnly
                _validate = validate
                _getImplementationValue = getImplementationValue
                _setImplementationValue = setImplementationValue
                _onValueChanged = onValueChanged
                EntityDetails(Of E, D).StorageEntries.Add(Me)
            End Sub

            ''' <summary>Refuses a read-only value; stores it, marks a loaded entity changed, calls OnValueChanged.</summary>
            Friend Sub Assign(entity As E, value As T)
                If _computeIsReadOnly(entity) Then Throw New InvalidOperationException(Name & " is read-only.")
                SetValue(entity._details, value)
                If entity.State = EntityState.Unchanged Then entity.State = EntityState.Modified
                _onValueChanged(entity)
            End Sub

            Private Sub Load(details As D) Implements IStorageEntry(Of E, D).Load
                SetValue(details, _getImplementationValue(details))
            End Sub

            ''' <summary>Pushes the value into the implementation entity, where the entry has a setter.</summary>
            Private Sub Store(details As D) Implements IStorageEntry(Of E, D).Store
                If _setImplementationValue IsNot Nothing Then _setImplementationValue(details, GetValue(details))
            End Sub

            Private Sub Validate(entity As E) Implements IStorageEntry(Of E, D).Validate
                ' The builder is made fresh here and read by nothing after. In this stub,
                ' validation therefore can't stop a save, as validation errors do in LightSwitch.
                _validate(entity, New EntityValidationResultsBuilder())
            End Sub
        End Class
    End Class

End Namespace
