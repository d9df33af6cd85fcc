' Stand-in for Word's object model (Microsoft.Office.Interop.Word), which cannot be had here:
' the members the add-in calls, keeping Word's documents and default paths in memory.
Imports System.IO

Namespace Microsoft.Office.Interop.Word

    Public Enum WdDefaultFilePath
        wdDocumentsPath = 0
        wdUserTemplatesPath = 2
    End Enum

    Public Class Application
        Public ReadOnly Property Options As New Options
        Public ReadOnly Property Documents As New Documents
        Public ReadOnly Property Version As String = "16.0"

        ''' <summary>Raised when Quit has closed every document.</summary>
        Public Event AfterQuit As EventHandler

        ''' <summary>
        ''' Ignores the dialog type and returns a new dialog, unlike Word, whose FileDialog gives
        ''' one of the requested type.
        ''' </summary>
        Public ReadOnly Property FileDialog(ByVal FileDialogType As Microsoft.Office.Core.MsoFileDialogType) As Microsoft.Office.Core.FileDialog
            Get
                Return New Microsoft.Office.Core.FileDialog
            End Get
        End Property

        Public ReadOnly Property ActiveDocument As Document
            Get
                If Documents.Count = 0 Then Throw New System.Runtime.InteropServices.COMException("This command is not available because no document is open.")
                ' The last document added counts as active here, while Word gives the document of
                ' the active window.
                Return Documents.Item(Documents.Count)
            End Get
        End Property

        Public Sub Quit()
            Do While Documents.Count > 0
                ' Closes each document without asking to save, unlike Word's Quit, which by
                ' default asks about unsaved changes.
                Documents.Item(Documents.Count).Close()
            Loop
            RaiseEvent AfterQuit(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class Options
        Private ReadOnly paths As New Dictionary(Of WdDefaultFilePath, String) From {
            {WdDefaultFilePath.wdDocumentsPath, Environment.GetFolderPath(Environment.SpecialFolder.Personal)},
            {WdDefaultFilePath.wdUserTemplatesPath, Directory.CreateDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Microsoft", "Templates")).FullName}}

        Public Property DefaultFilePath(ByVal Path As WdDefaultFilePath) As String
            Get
                Return paths(Path)
            End Get
            Set(ByVal value As String)
                paths(Path) = value
            End Set
        End Property
    End Class

    Public Class Documents
        Private ReadOnly open As New List(Of Document)

        Public ReadOnly Property Count As Integer
            Get
                Return open.Count
            End Get
        End Property

        ''' <summary>Word counts its documents from 1.</summary>
        Public ReadOnly Property Item(ByVal Index As Integer) As Document
            Get
                Return open(Index - 1)
            End Get
        End Property

        Public Function Add() As Document
            Dim doc As New Document(Me)
            open.Add(doc)
            Return doc
        End Function

        Friend Sub Remove(ByVal doc As Document)
            open.Remove(doc)
        End Sub
    End Class

    Public Class Document
        Private ReadOnly owner As Documents

        ''' <summary>A new blank document has no changes to save.</summary>
        Public Property Saved As Boolean = True

        Friend Sub New(ByVal owner As Documents)
            Me.owner = owner
        End Sub

        Public Sub Close()
            owner.Remove(Me)
        End Sub

        ''' <summary>Converts the document to the current file format: a blank document already is.</summary>
        Public Sub Convert()
        End Sub
    End Class

End Namespace
