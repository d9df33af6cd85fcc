' Stand-in for the Windows Script Host shortcut objects (IWshRuntimeLibrary), which cannot be had
' here: a shortcut is saved as a small text file that names its target.
Imports System.IO

Namespace IWshRuntimeLibrary

    Public Class WshShell
        Public Function CreateShortcut(ByVal PathLink As String) As IWshShortcut
            Return New IWshShortcut(PathLink)
        End Function
    End Class

    Public Class IWshShortcut
        Public ReadOnly Property FullName As String
        Public Property TargetPath As String
        Public Property WorkingDirectory As String
        Public Property Description As String
        Public Property IconLocation As String

        Friend Sub New(ByVal fullName As String)
            Me.FullName = fullName
        End Sub

        Public Sub Save()
            File.WriteAllLines(FullName, {"[Shortcut]", "TargetPath=" & TargetPath, "WorkingDirectory=" & WorkingDirectory,
                                          "Description=" & Description, "IconLocation=" & IconLocation})
        End Sub
    End Class

End Namespace
