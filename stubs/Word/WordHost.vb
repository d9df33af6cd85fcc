' Stand-in for Word, which cannot be had here: it opens with one blank document, loads the add-in as
' Word's add-in runtime does, unloads it and ends. It ends at once when the add-in quits Word.
Imports Microsoft.VisualStudio.Tools.Applications.Runtime

Public Module WordHost
    ''' <summary>Word's application, one in each Word process.</summary>
    Public ReadOnly Word As New Microsoft.Office.Interop.Word.Application

    <STAThread>
    Sub Main()
        AddHandler Word.AfterQuit, Sub() Environment.Exit(0)
        Unload(Load())
    End Sub

    ''' <summary>Opens a blank document and loads the add-in, which raises its Startup.</summary>
    Public Function Load() As LDT.ThisAddIn
        Word.Documents.Add()
        Dim addIn As New LDT.ThisAddIn(New Microsoft.Office.Tools.Factory, New HostServices)
        Dim startup As IStartup = addIn
        startup.Initialize()
        startup.InitializeDataBindings()
        startup.FinishInitialization()
        Return addIn
    End Function

    ''' <summary>What Word does with the add-in at exit: its Shutdown.</summary>
    Public Sub Unload(ByVal addIn As LDT.ThisAddIn)
        CType(addIn, IStartup).OnShutdown()
    End Sub

    ''' <summary>What the add-in asks its host for: Word's application.</summary>
    Private Class HostServices
        Implements IServiceProvider

        Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
            Return If(serviceType.IsInstanceOfType(Word), Word, Nothing)
        End Function
    End Class
End Module
