' Stand-in for Office's shared FileDialog (Microsoft.Office.Core), which cannot be had here:
' the folder picker is a WinForms FolderBrowserDialog.
Imports System.Windows.Forms

Namespace Microsoft.Office.Core

    Public Enum MsoFileDialogType
        msoFileDialogFolderPicker = 4
    End Enum

    Public Class FileDialog
        Public Property Title As String
        Public Property InitialFileName As String
        Public Property AllowMultiSelect As Boolean
        Public ReadOnly Property SelectedItems As New List(Of String)

        ''' <summary>Shows the picker: -1 when a folder was chosen, 0 when it was cancelled.</summary>
        Public Function Show() As Integer
            Using picker As New FolderBrowserDialog With {.Description = Title, .SelectedPath = InitialFileName}
                If picker.ShowDialog() <> DialogResult.OK Then Return 0
                SelectedItems.Clear()
                SelectedItems.Add(picker.SelectedPath)
                Return -1
            End Using
        End Function
    End Class

End Namespace
