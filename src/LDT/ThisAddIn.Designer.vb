Option Strict Off
Option Explicit On

Namespace LDT
Partial Public NotInheritable Class ThisAddIn

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal factory As Microsoft.Office.Tools.Factory, ByVal serviceProvider As System.IServiceProvider)
        MyBase.New(factory, serviceProvider)
        AddInHost.AddInHost.Factory = factory
    End Sub
End Class
End Namespace

Namespace AddInHost
    ''' <summary>
    ''' The add-in's globals: the loaded add-in and the factory of its collections.
    ''' </summary>
    Public NotInheritable Class AddInHost
        Public Shared ThisAddIn As LDT.ThisAddIn
        Public Shared Factory As Microsoft.Office.Tools.Factory
    End Class
End Namespace
