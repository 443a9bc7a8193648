' Stand-in for the LightSwitch runtime: the server entries of a data service, with the handlers
' that the query and save pipelines call. Only what the two parts, the host and the jobs call.

Namespace Microsoft.LightSwitch.Details.Framework.Server

    ''' <summary>A server entry of a data service, registered by service type and name.</summary>
    Public MustInherit Class ServerEntry
        Private Shared ReadOnly Registered As New Dictionary(Of (Type, String), ServerEntry)

        Public ReadOnly Name As String

        Friend Sub New(serviceType As Type, name As String)
            Me.Name = name
            Registered((serviceType, name)) = Me
        End Sub

        Friend Shared Function Find(Of T As ServerEntry)(service As Object, name As String) As T
            Return DirectCast(Registered((service.GetType(), name)), T)
        End Function
    End Class

    Public Class OperationEntry
        Inherits ServerEntry

        Private ReadOnly _canExecute As Func(Of Object, Boolean, Boolean)
        Private ReadOnly _executing As Action(Of Object, Object())
        Private ReadOnly _executed As Action(Of Object, Object())
        Private ReadOnly _failed As Action(Of Object, Object(), Exception)
        ''' <summary>Set for a query only.</summary>
        Friend PreprocessQuery As Func(Of Object, Object(), IQueryable)

        Friend Sub New(serviceType As Type, name As String, canExecute As Func(Of Object, Boolean, Boolean), executing As Action(Of Object, Object()), executed As Action(Of Object, Object()), failed As Action(Of Object, Object(), Exception))
            MyBase.New(serviceType, name)
            _canExecute = canExecute
            _executing = executing
            _executed = executed
            _failed = failed
        End Sub

        ''' <summary>CanExecute must pass; then Executing, body, Executed; on any exception Failed, then rethrow.</summary>
        Friend Function Run(Of T)(service As Object, args As Object(), body As Func(Of T)) As T
            If Not _canExecute(service, True) Then Throw New UnauthorizedAccessException(Name & " can't be executed.")
            Try
                _executing(service, args)
                Dim result = body()
                _executed(service, args)
                Return result
            Catch ex As Exception
                _failed(service, args, ex)
                Throw
            End Try
        End Function
    End Class

    Public Class OperationEntry(Of S)
        Inherits OperationEntry

        Public Sub New(name As String, canExecute As Func(Of S, Boolean, Boolean), executing As Action(Of S, Object()), executed As Action(Of S, Object()), failed As Action(Of S, Object(), Exception))
            MyBase.New(GetType(S), name, Function(d, r) canExecute(d, r), Sub(d, a) executing(d, a), Sub(d, a) executed(d, a), Sub(d, a, ex) failed(d, a, ex))
        End Sub
    End Class

    Public Class QueryOperationEntry(Of S, E)
        Inherits OperationEntry(Of S)

        Public Sub New(name As String, canExecute As Func(Of S, Boolean, Boolean), executing As Action(Of S, Object()), executed As Action(Of S, Object()), failed As Action(Of S, Object(), Exception), preprocessQuery As Func(Of S, Object(), IQueryable))
            MyBase.New(name, canExecute, executing, executed, failed)
            Me.PreprocessQuery = Function(d, a) preprocessQuery(d, a)
        End Sub
    End Class

    Public Class EntitySetEntry
        Inherits ServerEntry

        Friend ReadOnly CanRead As Func(Of Object, Boolean)
        Friend ReadOnly Validate As Action(Of Object, Object, EntitySetValidationResultsBuilder)
        ''' <summary>The check, and the handlers before and after the write, of a change by its kind.</summary>
        Friend ReadOnly Can As New Dictionary(Of EntityState, Func(Of Object, Boolean))
        Friend ReadOnly Changing As New Dictionary(Of EntityState, Action(Of Object, Object))
        Friend ReadOnly Changed As New Dictionary(Of EntityState, Action(Of Object, Object))

        Friend Sub New(serviceType As Type, name As String, canRead As Func(Of Object, Boolean), validate As Action(Of Object, Object, EntitySetValidationResultsBuilder))
            MyBase.New(serviceType, name)
            Me.CanRead = canRead
            Me.Validate = validate
        End Sub
    End Class

    Public Class EntitySetEntry(Of S, E)
        Inherits EntitySetEntry

        Public Sub New(name As String, canInsert As Func(Of S, Boolean), canUpdate As Func(Of S, Boolean), canDelete As Func(Of S, Boolean), canRead As Func(Of S, Boolean), inserting As Action(Of S, E), inserted As Action(Of S, E), updating As Action(Of S, E), updated As Action(Of S, E), deleting As Action(Of S, E), deleted As Action(Of S, E), validate As Action(Of S, E, EntitySetValidationResultsBuilder))
            MyBase.New(GetType(S), name, Function(d) canRead(d), Sub(d, e, r) validate(d, e, r))
            Can(EntityState.Added) = Function(d) canInsert(d)
            Can(EntityState.Modified) = Function(d) canUpdate(d)
            Can(EntityState.Deleted) = Function(d) canDelete(d)
            Changing(EntityState.Added) = Sub(d, e) inserting(d, e)
            Changing(EntityState.Modified) = Sub(d, e) updating(d, e)
            Changing(EntityState.Deleted) = Sub(d, e) deleting(d, e)
            Changed(EntityState.Added) = Sub(d, e) inserted(d, e)
            Changed(EntityState.Modified) = Sub(d, e) updated(d, e)
            Changed(EntityState.Deleted) = Sub(d, e) deleted(d, e)
        End Sub
    End Class

End Namespace
