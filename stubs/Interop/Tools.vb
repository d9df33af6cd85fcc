' Stand-in for the Office add-in runtime (Microsoft.Office.Tools and the Visual Studio Tools for
' Applications runtime), which cannot be had here: the base class the add-in inherits, the factory
' of its collections, and the interface through which a host loads and unloads it.
Imports System.ComponentModel

Namespace Microsoft.VisualStudio.Tools.Applications.Runtime

    <AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class StartupObjectAttribute
        Inherits Attribute

        Public Sub New(ByVal index As Integer)
        End Sub
    End Class

    ''' <summary>What a host calls, in this order, to load an add-in and to unload it.</summary>
    Public Interface IStartup
        Sub Initialize()
        Sub InitializeDataBindings()
        Sub FinishInitialization()
        Sub OnShutdown()
    End Interface

End Namespace

Namespace Microsoft.Office.Tools

    Public MustInherit Class AddInBase
        Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IStartup

        Private ReadOnly hostServices As IServiceProvider

        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler

        Protected Sub New(ByVal factory As Factory, ByVal serviceProvider As IServiceProvider)
            hostServices = serviceProvider
        End Sub

        ''' <summary>The add-in has no document-level cache, so this host keeps none.</summary>
        Protected ReadOnly Property DataHost As CachedDataHost = New CachedDataHost

        ''' <summary>The host's object of the type asked for (Word's Application).</summary>
        Protected Function GetHostItem(Of T)(ByVal type As Type, ByVal primaryCookie As String) As T
            Return CType(hostServices.GetService(type), T)
        End Function

        Protected Overridable Sub Initialize()
        End Sub

        Protected Overridable Sub InitializeDataBindings()
        End Sub

        Protected Overridable Sub FinishInitialization()
        End Sub

        Protected Overridable Sub OnStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnShutdown()
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub

        Public Sub BeginInit()
        End Sub

        Public Sub EndInit()
        End Sub

        Private Sub StartupInitialize() Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IStartup.Initialize
            Initialize()
        End Sub

        Private Sub StartupInitializeDataBindings() Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IStartup.InitializeDataBindings
            InitializeDataBindings()
        End Sub

        Private Sub StartupFinishInitialization() Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IStartup.FinishInitialization
            FinishInitialization()
        End Sub

        Private Sub StartupOnShutdown() Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IStartup.OnShutdown
            OnShutdown()
        End Sub
    End Class

    ''' <summary>The properties an add-in caches, by name; nothing is ever cached in a document here.</summary>
    Public Class CachedDataHost
        Private ReadOnly cached As New HashSet(Of String)

        Public ReadOnly Property IsCacheInitialized As Boolean
            Get
                Return False
            End Get
        End Property

        Public Sub FillCachedData(ByVal hostItem As Object)
        End Sub

        Public Sub StartCaching(ByVal hostItem As Object, ByVal propertyName As String)
            cached.Add(propertyName)
        End Sub

        Public Sub StopCaching(ByVal hostItem As Object, ByVal propertyName As String)
            cached.Remove(propertyName)
        End Sub

        Public Function IsCached(ByVal hostItem As Object, ByVal propertyName As String) As Boolean
            Return cached.Contains(propertyName)
        End Function

        Public Function NeedsFill(ByVal hostItem As Object, ByVal propertyName As String) As Boolean
            Return False
        End Function
    End Class

    Public Class Factory
        Public Function CreateCustomTaskPaneCollection(ByVal serviceProvider As IServiceProvider, ByVal hostItemProvider As Object, ByVal primaryCookie As String, ByVal identifier As String, ByVal containerComponent As Object) As CustomTaskPaneCollection
            Return New CustomTaskPaneCollection
        End Function

        Public Function CreateSmartTagCollection(ByVal serviceProvider As IServiceProvider, ByVal hostItemProvider As Object, ByVal primaryCookie As String, ByVal identifier As String, ByVal containerComponent As Object) As SmartTagCollection
            Return New SmartTagCollection
        End Function
    End Class

    ''' <summary>The add-in's task panes: it adds none.</summary>
    Public Class CustomTaskPaneCollection
        Inherits Component
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The add-in's smart tags: it adds none.</summary>
    Public Class SmartTagCollection
        Inherits CustomTaskPaneCollection
    End Class

End Namespace
