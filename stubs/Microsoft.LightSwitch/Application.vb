' Stand-in for the LightSwitch runtime: the application, its model and its permissions. Only
' what the two parts, the host and the jobs call.

Namespace Microsoft.LightSwitch

    Public Interface IApplication(Of W)
        Function CreateDataWorkspace() As W
    End Interface

End Namespace

Namespace Microsoft.LightSwitch.Model

    Public Interface IApplicationDefinition
        ReadOnly Property Permissions As ReadOnlyCollection(Of String)
    End Interface

    ''' <summary>
    ''' The application's model, read from its model file:
    ''' &lt;Application&gt;&lt;Permission Name="..." /&gt;&lt;/Application&gt;.
    ''' </summary>
    Public NotInheritable Class ApplicationDefinition
        Implements IApplicationDefinition

        Public ReadOnly Property Permissions As ReadOnlyCollection(Of String) Implements IApplicationDefinition.Permissions

        Private Sub New(permissions As IList(Of String))
            Me.Permissions = New ReadOnlyCollection(Of String)(permissions)
        End Sub

        Public Shared Function Load(path As String) As ApplicationDefinition
            Return New ApplicationDefinition(XDocument.Load(path).Root.Elements("Permission").Select(Function(p) p.Attribute("Name").Value).ToList())
        End Function
    End Class

End Namespace

Namespace Microsoft.LightSwitch.Threading

    Public Interface IDispatcher
    End Interface

End Namespace

Namespace Microsoft.LightSwitch.Security

    Public NotInheritable Class ApplicationPermissions
        ''' <summary>The permissions of the running application's model.</summary>
        Public Shared ReadOnly Property AllPermissions As ReadOnlyCollection(Of String)
            Get
                Return ApplicationProvider.Definition.Permissions
            End Get
        End Property
    End Class

End Namespace

Namespace Microsoft.LightSwitch.Framework.Base

    Public NotInheritable Class ApplicationProvider
        ''' <summary>The running application.</summary>
        Public Shared Property Current As Object
        Friend Shared Definition As IApplicationDefinition
    End Class

End Namespace

Namespace Microsoft.LightSwitch.Framework.Server

    Public MustInherit Class ServerApplication(Of A As ServerApplication(Of A, D), D As {ApplicationDetails(Of A, D), New})
        Private Shared _current As A
        Friend _details As D

        ''' <summary>
        ''' The logicDispatcher argument is ignored, so application logic runs on the calling
        ''' thread; LightSwitch instead runs server logic through the dispatcher it is given.
        ''' </summary>
        Protected Sub New(applicationDefinition As IApplicationDefinition, logicDispatcher As IDispatcher)
            _current = DirectCast(CObj(Me), A)
            ApplicationProvider.Current = Me
            ApplicationProvider.Definition = applicationDefinition
        End Sub

        Public Shared ReadOnly Property Current As A
            Get
                Return _current
            End Get
        End Property

        Public ReadOnly Property Details As D
            Get
                Return _details
            End Get
        End Property
    End Class

    Public MustInherit Class ServerApplication(Of A As ServerApplication(Of A, D), D As {ApplicationDetails(Of A, D), New}, W As New)
        Inherits ServerApplication(Of A, D)
        Implements IApplication(Of W)

        Protected Sub New(applicationDefinition As IApplicationDefinition, logicDispatcher As IDispatcher)
            MyBase.New(applicationDefinition, logicDispatcher)
        End Sub

        Public Function CreateDataWorkspace() As W Implements IApplication(Of W).CreateDataWorkspace
            Return New W()
        End Function
    End Class

End Namespace

Namespace Microsoft.LightSwitch.Details.Framework.Base

    Public MustInherit Class ApplicationDetails(Of A As ServerApplication(Of A, D), D As {ApplicationDetails(Of A, D), New})
        Private Shared _entry As Entry

        Public Class Entry
            Friend ReadOnly Initialized As Action(Of A)

            Public Sub New(initialized As Action(Of A))
                Me.Initialized = initialized
                _entry = Me
            End Sub
        End Class

        ''' <summary>Makes the application's details, joins them to it and calls its initialized handler.</summary>
        Public Shared Sub Initialize(application As A)
            application._details = New D()
            _entry.Initialized(application)
        End Sub
    End Class

End Namespace

Namespace Microsoft.LightSwitch.Details.Framework.Server

    Public MustInherit Class ServerApplicationDetails(Of A As ServerApplication(Of A, D), D As {ApplicationDetails(Of A, D), New})
        Inherits ApplicationDetails(Of A, D)
    End Class

    Public MustInherit Class ServerApplicationDetails(Of A As ServerApplication(Of A, D), D As {ApplicationDetails(Of A, D), New}, P As {DetailsSet(Of D), New}, C As {DetailsSet(Of D), New}, M As {DetailsSet(Of D), New})
        Inherits ServerApplicationDetails(Of A, D)

        Public ReadOnly Property Properties As P
        Public ReadOnly Property Commands As C
        Public ReadOnly Property Methods As M

        Protected Sub New()
            Properties = DetailsSet(Of D).Create(Of P)(Me)
            Commands = DetailsSet(Of D).Create(Of C)(Me)
            Methods = DetailsSet(Of D).Create(Of M)(Me)
        End Sub
    End Class

    Public Class ServerApplicationPropertySet(Of A, D)
        Inherits DetailsSet(Of D)
    End Class

    Public Class ServerApplicationCommandSet(Of A, D)
        Inherits DetailsSet(Of D)
    End Class

    Public Class ServerApplicationMethodSet(Of A, D)
        Inherits DetailsSet(Of D)
    End Class

End Namespace
