Option Strict Off
Option Explicit On

Imports System
Imports System.Linq
Imports Microsoft.LightSwitch
Imports Microsoft.LightSwitch.Framework
Imports Microsoft.LightSwitch.Framework.Client
Imports Microsoft.LightSwitch.Framework.Server
Imports Microsoft.LightSwitch.Details
Imports Microsoft.LightSwitch.Details.Framework
Imports Microsoft.LightSwitch.Details.Framework.Base
Imports Microsoft.LightSwitch.Details.Framework.Client
Imports Microsoft.LightSwitch.Details.Framework.Server


'''<summary>
'''The application object represents a running instance of this application in the CLR
'''and implements top level logic to handle application-level events as well as access
'''to shared resources.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
Public NotInheritable Class Application
    Inherits Global.Microsoft.LightSwitch.Framework.Server.ServerApplication(Of Application, Application.DetailsClass, Global.LightSwitchApplication.DataWorkspace)
    
    ''' <summary>
    ''' Builds the server application around the given definition and dispatcher. The base
    ''' constructor has to run first, so both are already held by the time details are
    ''' initialized.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New(ByVal applicationDefinition As Global.Microsoft.LightSwitch.Model.IApplicationDefinition, ByVal logicDispatcher As Global.Microsoft.LightSwitch.Threading.IDispatcher)
        MyBase.New(applicationDefinition, logicDispatcher)
        ' Details are set up only after the base part exists, because Initialize receives this
        ' same, already constructed instance.
        Global.Microsoft.LightSwitch.Details.Framework.Base.ApplicationDetails(Of Application, Application.DetailsClass).Initialize(Me)
    End Sub
    
    ''' <summary>
    ''' Shared, so every caller in the process gets the same running instance rather than one
    ''' per service.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overloads Shared ReadOnly Property Current() As Application
        Get
            Return Global.Microsoft.LightSwitch.Framework.Server.ServerApplication(Of Application, Application.DetailsClass).Current
        End Get
    End Property
    
    '''<summary>
    '''Class provides access to Details (write-time) types for this type. 
    '''</summary>
    '''<remarks>
    '''Do not use this class directly in application code. To access details
    '''use the Me.Details property from within the application class code.
    '''</remarks>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public NotInheritable Class DetailsClass
        Inherits Global.Microsoft.LightSwitch.Details.Framework.Server.ServerApplicationDetails(Of Application, Application.DetailsClass, Application.DetailsClass.PropertySet, Application.DetailsClass.CommandSet, Application.DetailsClass.MethodSet)
        
        ''' <summary>
        ''' Assigned only in the shared constructor below and never reassigned afterwards, since
        ''' it is Shared ReadOnly.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerBrowsableAttribute(Global.System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private Shared ReadOnly __ApplicationEntry As Global.Microsoft.LightSwitch.Details.Framework.Base.ApplicationDetails(Of Application, Application.DetailsClass).Entry
        
        ''' <summary>
        ''' Runs once per application domain, before the first use of DetailsClass, so the entry
        ''' exists before any details instance is built.
        ''' </summary>
        Shared Sub New()
            __ApplicationEntry = New Global.Microsoft.LightSwitch.Details.Framework.Server.ServerApplicationDetails(Of Application, Application.DetailsClass).Entry(AddressOf __Application_Initialized)
        End Sub
        
        ''' <summary>
        ''' Handed to the entry as its callback. The body is empty, so calling it changes no
        ''' state.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Shared Sub __Application_Initialized(ByVal a As Application)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base member by name only. Code that holds this object through a
        ''' base-class reference still reaches the base property and its base-typed result.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shadows ReadOnly Property Properties() As Application.DetailsClass.PropertySet
            Get
                Return MyBase.Properties
            End Get
        End Property
        
        ''' <summary>
        ''' As with Properties, a base-class reference bypasses this typed accessor.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shadows ReadOnly Property Commands() As Application.DetailsClass.CommandSet
            Get
                Return MyBase.Commands
            End Get
        End Property
        
        ''' <summary>
        ''' The same rule applies here: the typed Methods view is visible only through a
        ''' DetailsClass reference.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shadows ReadOnly Property Methods() As Application.DetailsClass.MethodSet
            Get
                Return MyBase.Methods
            End Get
        End Property
        
        '''<summary>
        '''Class provides strongly typed access to the property set for this type. This class is
        '''designed to be nested in the PropertySetsClass type so that application code may
        '''access properties using Me.Details.Properties.&lt;name&gt;
        '''</summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public NotInheritable Class PropertySet
            Inherits Global.Microsoft.LightSwitch.Details.Framework.Server.ServerApplicationPropertySet(Of Application, Application.DetailsClass)
            
            ''' <summary>
            ''' Public and parameterless, so the set can be created without arguments. It adds
            ''' no members beyond its base.
            ''' </summary>
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
            Public Sub New()
                MyBase.New
            End Sub
        End Class
        
        '''<summary>
        '''Class provides strongly typed access to the command set for this type. This class is
        '''designed to be nested in the CommandsClass type so that application code may
        '''access properties using Me.Details.Commands.&lt;name&gt;
        '''</summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public NotInheritable Class CommandSet
            Inherits Global.Microsoft.LightSwitch.Details.Framework.Server.ServerApplicationCommandSet(Of Application, Application.DetailsClass)
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
            Public Sub New()
                MyBase.New
            End Sub
        End Class
        
        '''<summary>
        '''Class provides strongly typed access to the method set for this type. This class is
        '''designed to be nested in the MethodsClass type so that application code may
        '''access properties using Me.Details.Methods.&lt;name&gt;
        '''</summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public NotInheritable Class MethodSet
            Inherits Global.Microsoft.LightSwitch.Details.Framework.Server.ServerApplicationMethodSet(Of Application, Application.DetailsClass)
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
            Public Sub New()
                MyBase.New
            End Sub
        End Class
        
        ''' <summary>
        ''' This class and the two Friend classes below declare no members. They are visible
        ''' only inside this assembly and carry nothing but an empty constructor.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend NotInheritable Class PropertySetProperties
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
            Public Sub New()
                MyBase.New
            End Sub
        End Class
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend NotInheritable Class CommandSetProperties
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
            Public Sub New()
                MyBase.New
            End Sub
        End Class
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")>  _
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Never)>  _
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend NotInheritable Class MethodSetProperties
            
            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
            Public Sub New()
                MyBase.New
            End Sub
        End Class
        
    End Class
    
End Class
