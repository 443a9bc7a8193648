' Stand-in for the LightSwitch runtime: data workspaces, data services, entity sets and query
' methods, with the query and save pipelines. Only what the two parts, the host and the jobs call.

Namespace Microsoft.LightSwitch

    Public Interface IDataServiceQueryable(Of E)
        Inherits IEnumerable(Of E)
    End Interface

    Friend NotInheritable Class DataServiceQueryable(Of E)
        Inherits List(Of E)
        Implements IDataServiceQueryable(Of E)

        Public Sub New(rows As IEnumerable(Of E))
            MyBase.New(rows)
        End Sub
    End Class

End Namespace

Namespace Microsoft.LightSwitch.Internal

    Public Interface IEntityImplementation
    End Interface

    ''' <summary>The storage behind a data service, implemented by the server part.</summary>
    Public Interface IDataServiceImplementation
        Function CreateEntity(entitySetName As String) As IEntityImplementation

        ''' <summary>Runs the named query with its parameters, the query's own condition applied.</summary>
        Function ExecuteQuery(queryName As String, parameters As Object()) As IEnumerable(Of IEntityImplementation)

        ''' <summary>Writes all of them in one transaction; an inserted one gets the key the store made.</summary>
        Sub SaveChanges(inserted As IList(Of IEntityImplementation), updated As IList(Of IEntityImplementation), deleted As IList(Of IEntityImplementation))
    End Interface

End Namespace

Namespace Microsoft.LightSwitch.Framework.Base

    Public MustInherit Class DataWorkspace(Of W As DataWorkspace(Of W, D), D As New)
        Public ReadOnly Property Details As New D()
    End Class

    Public MustInherit Class DataService
        Friend Workspace As Object
        Friend ReadOnly Sets As New List(Of EntitySet)
        Private _implementation As IDataServiceImplementation

        ''' <summary>The server's own service makes its storage; a client-side service has none.</summary>
        Protected Overridable Function CreateImplementation() As IDataServiceImplementation
            Throw New NotSupportedException(Me.GetType().Name & " has no data service implementation.")
        End Function

        Friend ReadOnly Property ServiceImplementation As IDataServiceImplementation
            Get
                If _implementation Is Nothing Then _implementation = CreateImplementation()
                Return _implementation
            End Get
        End Property

        ''' <summary>
        ''' Makes the server's concrete service for S, found in the running application's
        ''' assembly, registers its handlers (its DetailsClass's Shared constructor) and joins it
        ''' to the workspace.
        ''' </summary>
        Friend Shared Function Create(Of S As DataService)(workspace As Object) As S
            Dim type = ApplicationProvider.Current.GetType().Assembly.GetTypes().First(Function(t) t.IsSubclassOf(GetType(S)))
            RuntimeHelpers.RunClassConstructor(type.GetNestedType("DetailsClass").TypeHandle)
            Dim service = DirectCast(Activator.CreateInstance(type), S)
            service.Workspace = workspace
            Return service
        End Function

        ''' <summary>
        ''' Saves every change of this service's entity sets as one SaveChanges operation: the
        ''' validators, the sets' checks and handlers, and one transaction of the implementation.
        ''' </summary>
        Public Sub SaveChanges()
            ServerEntry.Find(Of OperationEntry)(Me, "SaveChanges").Run(Me, New Object() {}, AddressOf Save)
        End Sub

        Private Function Save() As Boolean
            Dim changed = (From s In Sets, e In s.Entities Where e.State <> EntityState.Unchanged Select e).ToList()
            For Each e In changed
                e.ValidateValues()
                ' The results builder is made fresh for each call and dropped afterwards, so
                ' errors a Validate handler adds never stop the save in this stub, unlike
                ' LightSwitch, where validation errors make SaveChanges fail with a
                ' ValidationException.
                e.OwnerSet.Server.Validate(Me, e, New EntitySetValidationResultsBuilder())
            Next
            For Each e In changed
                If Not e.OwnerSet.Server.Can(e.State)(Me) Then Throw New UnauthorizedAccessException($"{e.OwnerSet.Name}: {e.State} is not allowed.")
            Next
            For Each e In changed
                e.OwnerSet.Server.Changing(e.State)(Me, e)
                If e.ImplementationEntity Is Nothing Then e.ImplementationEntity = ServiceImplementation.CreateEntity(e.OwnerSet.Name)
                If e.State <> EntityState.Deleted Then e.StoreValues()
            Next
            Dim inState = Function(state As EntityState) changed.Where(Function(e) e.State = state).Select(Function(e) e.ImplementationEntity).ToList()
            ServiceImplementation.SaveChanges(inState(EntityState.Added), inState(EntityState.Modified), inState(EntityState.Deleted))
            For Each e In changed
                e.OwnerSet.Server.Changed(e.State)(Me, e)
                If e.State = EntityState.Deleted Then e.OwnerSet.Entities.Remove(e) Else e.LoadValues()
                e.State = EntityState.Unchanged
            Next
            Return True
        End Function
    End Class

    Public MustInherit Class DataService(Of S As DataService(Of S, D), D As {DataServiceDetails(Of S, D), New})
        Inherits DataService

        Public ReadOnly Property Details As New D()

        Protected Sub New()
            Details.Service = DirectCast(CObj(Me), S)
        End Sub
    End Class

End Namespace

Namespace Microsoft.LightSwitch.Framework

    Public NotInheritable Class EntitySetDetails
        Public ReadOnly Property DataService As Object

        Friend Sub New(dataService As Object)
            Me.DataService = dataService
        End Sub
    End Class

    Public MustInherit Class EntitySet
        Friend ReadOnly Service As DataService
        Friend ReadOnly Name As String
        Friend ReadOnly Entities As New List(Of EntityObject)

        Friend Sub New(service As DataService, name As String)
            Me.Service = service
            Me.Name = name
            service.Sets.Add(Me)
        End Sub

        Public ReadOnly Property Details As EntitySetDetails
            Get
                Return New EntitySetDetails(Service)
            End Get
        End Property

        ''' <summary>This set's handlers on the server.</summary>
        Friend ReadOnly Property Server As EntitySetEntry
            Get
                Return ServerEntry.Find(Of EntitySetEntry)(Service, Name)
            End Get
        End Property
    End Class

    Public NotInheritable Class EntitySet(Of E As EntityObject)
        Inherits EntitySet
        Implements IEnumerable(Of E)

        Friend Shared CreateNew As Func(Of EntitySet(Of E), E)
        Friend Shared Created As Action(Of E)

        Shared Sub New()
            ' The entity's DetailsClass registers its create-new and created handlers.
            RuntimeHelpers.RunClassConstructor(GetType(E).GetNestedType("DetailsClass").TypeHandle)
        End Sub

        Friend Sub New(service As DataService, name As String)
            MyBase.New(service, name)
        End Sub

        Public Function AddNew() As E
            Dim entity = CreateNew(Me)
            Created(entity)
            entity.State = EntityState.Added
            Entities.Add(entity)
            Return entity
        End Function

        Private Function Load(implementation As IEntityImplementation) As E
            Dim entity = CreateNew(Me)
            entity.ImplementationEntity = implementation
            entity.LoadValues()
            Entities.Add(entity)
            Return entity
        End Function

        ''' <summary>
        ''' Runs a query of this set on the server: the set's CanRead and the query's CanExecute,
        ''' Executing, the implementation's query, PreprocessQuery with the parameters followed by
        ''' that query, the rows loaded into this set, Executed; on any exception Failed.
        ''' </summary>
        Friend Function Query(Of T)(queryName As String, parameters As Object(), finish As Func(Of IEnumerable(Of E), T)) As T
            If Not Server.CanRead(Service) Then Throw New UnauthorizedAccessException(Name & " can't be read.")
            Dim operation = ServerEntry.Find(Of OperationEntry)(Service, queryName)
            Return operation.Run(Service, parameters,
                Function()
                    ' The implementation runs the named query before PreprocessQuery is called.
                    ' Load then adds each returned row to this set when the result is enumerated,
                    ' including rows that a PreprocessQuery filter drops afterwards. In
                    ' LightSwitch, by contrast, the query returned by PreprocessQuery is the one
                    ' sent to the data source.
                    Dim rows = Service.ServiceImplementation.ExecuteQuery(queryName, parameters).Select(AddressOf Load).AsQueryable()
                    Return finish(DirectCast(operation.PreprocessQuery(Service, parameters.Append(rows).ToArray()), IEnumerable(Of E)))
                End Function)
        End Function

        Public Function GetEnumerator() As IEnumerator(Of E) Implements IEnumerable(Of E).GetEnumerator
            Return Query(Name & "_All", New Object() {}, Function(rows) rows.ToList()).GetEnumerator()
        End Function

        Private Function GetUntypedEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public NotInheritable Class Invocation(Of T)
        Private ReadOnly _execute As Func(Of T)

        Friend Sub New(execute As Func(Of T))
            _execute = execute
        End Sub

        Public Function Execute() As T
            Return _execute()
        End Function
    End Class

End Namespace

Namespace Microsoft.LightSwitch.Details.Framework.Base

    Public MustInherit Class DataWorkspaceDetails(Of W As DataWorkspace(Of W, D), D As New)
        ''' <summary>The workspace's data service, made on first use.</summary>
        Public Shared Function GetValue(Of S As DataService)(workspace As W, entry As DataWorkspaceDataServiceProperty(Of W, D, S).Entry) As S
            Return entry.GetValue(workspace.Details, Function() DataService.Create(Of S)(workspace))
        End Function
    End Class

    Public MustInherit Class DataWorkspaceDetails(Of W As DataWorkspace(Of W, D), D As New, P As {DetailsSet(Of D), New})
        Inherits DataWorkspaceDetails(Of W, D)

        Public ReadOnly Property Properties As P

        Protected Sub New()
            Properties = DetailsSet(Of D).Create(Of P)(Me)
        End Sub
    End Class

    Public Class DataWorkspacePropertySet(Of W, D)
        Inherits DetailsSet(Of D)
    End Class

    Public MustInherit Class DataServiceDetails(Of S As DataService(Of S, D), D As {DataServiceDetails(Of S, D), New})
        Friend Service As S

        Public ReadOnly Property DataWorkspace As Object
            Get
                Return Service.Workspace
            End Get
        End Property

        ''' <summary>The service's entity set, made on first use.</summary>
        Public Shared Function GetValue(Of T As EntitySet)(service As S, entry As IEntitySetEntry(Of S)) As T
            Return DirectCast(entry.GetSet(service), T)
        End Function

        Friend Function EntitySetOf(Of E As EntityObject)() As EntitySet(Of E)
            Return GetValue(Of EntitySet(Of E))(Service, DataServiceEntitySetProperty(Of S, D, E).ForEntity)
        End Function
    End Class

    Public MustInherit Class DataServiceDetails(Of S As DataService(Of S, D), D As {DataServiceDetails(Of S, D), New}, P As {DetailsSet(Of D), New}, M As {DetailsSet(Of D), New})
        Inherits DataServiceDetails(Of S, D)

        Public ReadOnly Property Properties As P
        Public ReadOnly Property Methods As M

        Protected Sub New()
            Properties = DetailsSet(Of D).Create(Of P)(Me)
            Methods = DetailsSet(Of D).Create(Of M)(Me)
        End Sub
    End Class

    Public Class DataServicePropertySet(Of S, D)
        Inherits DetailsSet(Of D)
    End Class

    Public Class DataServiceMethodSet(Of S, D)
        Inherits DetailsSet(Of D)
    End Class

End Namespace

Namespace Microsoft.LightSwitch.Details.Framework

    Public Class DataWorkspaceDataServiceProperty(Of W, D, S)
        Inherits DetailsItem(Of D, DataWorkspaceDataServiceProperty(Of W, D, S), S)
    End Class

    Public Class DataServiceEntitySetProperty(Of S As DataService(Of S, D), D As {DataServiceDetails(Of S, D), New}, E As EntityObject)
        Inherits DetailsItem(Of D, DataServiceEntitySetProperty(Of S, D, E), EntitySet(Of E))

        ''' <summary>The service's one set of E.</summary>
        Friend Shared ForEntity As Entry

        Public Shadows Class Entry
            Inherits DetailsItem(Of D, DataServiceEntitySetProperty(Of S, D, E), EntitySet(Of E)).Entry
            Implements IEntitySetEntry(Of S)

            Public Sub New(name As String, stub As DetailsStub(Of D, Data))
                MyBase.New(name, stub)
                ForEntity = Me
            End Sub

            Public Function GetSet(service As S) As EntitySet Implements IEntitySetEntry(Of S).GetSet
                Return GetValue(service.Details, Function() New EntitySet(Of E)(service, Name))
            End Function
        End Class
    End Class

    ''' <summary>An entry that names one entity set of a service of type S.</summary>
    Public Interface IEntitySetEntry(Of S)
        Function GetSet(service As S) As EntitySet
    End Interface

    Public Class CreateScalarQueryMethod(Of S As DataService(Of S, D), D As {DataServiceDetails(Of S, D), New}, E As EntityObject)
        Inherits DetailsItem(Of D, CreateScalarQueryMethod(Of S, D, E), Object)

        ''' <summary>A query named ..._SingleOrDefault gives one row or Nothing; any other exactly one.</summary>
        Public Function CreateInvocation(ParamArray parameters As Object()) As Invocation(Of E)
            Return New Invocation(Of E)(Function() Owner.EntitySetOf(Of E)().Query(Name, parameters,
                Function(rows) If(Name.EndsWith("_SingleOrDefault"), rows.SingleOrDefault(), rows.Single())))
        End Function
    End Class

    Public Class CreateQueryMethod(Of S As DataService(Of S, D), D As {DataServiceDetails(Of S, D), New}, E As EntityObject)
        Inherits DetailsItem(Of D, CreateQueryMethod(Of S, D, E), Object)

        Public Function CreateInvocation(ParamArray parameters As Object()) As Invocation(Of IDataServiceQueryable(Of E))
            Return New Invocation(Of IDataServiceQueryable(Of E))(Function() Owner.EntitySetOf(Of E)().Query(Name, parameters,
                Function(rows) New DataServiceQueryable(Of E)(rows)))
        End Function
    End Class

End Namespace
