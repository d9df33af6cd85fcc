Imports System.IO
Imports System.Threading
Imports LDT
Imports Microsoft.Win32
Imports Xunit

' The add-in's dialogs and Word's state are one for the whole run: the tests take turns.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The add-in as Word loads it, on a machine the setup stand-in has installed once, for a user who
''' starts with nothing (the test command gives the run a home of its own).
''' </summary>
Friend Module Host
    ''' <summary>What WriteLicenseFiles shows where it stops, at the COM class a hidden string names.</summary>
    Friend Const WriteLicenseError As String = "WriteLicenseError23938Cannot create ActiveX component."

    Sub New()
        Dim setup As Process = Process.Start(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Setup.exe"))
        setup.WaitForExit()
        If setup.ExitCode <> 0 Then Throw New InvalidOperationException("Setup failed")
    End Sub

    Friend ReadOnly Property UserFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
    Friend ReadOnly Property StartMenuShortcut As String = Path.GetFullPath(ThisAddIn.ProductName & ".lnk")
    Friend ReadOnly Property DesktopShortcut As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), ThisAddIn.ProductName & ".lnk")

    ''' <summary>Removes all that the add-in leaves for the user, as if it had never started.</summary>
    Friend Sub FreshUser()
        Registry.CurrentUser.DeleteSubKeyTree("Software\" & ThisAddIn.Publisher, False)
        If Directory.Exists(Path.Combine(UserFolder, ThisAddIn.Publisher)) Then Directory.Delete(Path.Combine(UserFolder, ThisAddIn.Publisher), True)
        File.Delete(StartMenuShortcut)
        File.Delete(DesktopShortcut)
        File.Delete(WordHost.Word.Options.DefaultFilePath(Microsoft.Office.Interop.Word.WdDefaultFilePath.wdUserTemplatesPath) & ThisAddIn.LGProTemplate)
    End Sub

    ''' <summary>Loads the add-in for a new user who keeps Word's documents folder and declines the terms.</summary>
    Friend Function FirstStart() As ThisAddIn
        FreshUser()
        Using New Dialogs("key Return", "key Tab Return", "key Escape")
            Return WordHost.Load()
        End Using
    End Function

    ''' <summary>Runs a check with an installed file moved away, then puts the file back.</summary>
    Friend Sub WithoutFile(ByVal installed As String, ByVal check As Action)
        File.Move(installed, installed & ".away")
        Try
            check()
        Finally
            File.Move(installed & ".away", installed)
        End Try
    End Sub

    Friend Function UserValue(ByVal name As String) As Object
        Return Registry.GetValue(ThisAddIn.HKEY_CU_Path, name, Nothing)
    End Function

    ''' <summary>The licence flags: activated (23674), expired (23682), remaining uses (23690).</summary>
    Friend Function Flags() As Object()
        Return {UserValue("23674"), UserValue("23682"), UserValue("23690")}
    End Function

    Friend Sub SetFlags(ByVal activated As Integer, ByVal expired As Integer, ByVal remainingUses As Integer)
        Registry.SetValue(ThisAddIn.HKEY_CU_Path, "23674", activated)
        Registry.SetValue(ThisAddIn.HKEY_CU_Path, "23682", expired)
        Registry.SetValue(ThisAddIn.HKEY_CU_Path, "23690", remainingUses)
    End Sub
End Module

''' <summary>
''' Answers, from outside with xdotool, each dialog shown while it lives, in turn: with the xdotool
''' commands given for it (split by ";"), then with Return. It keeps what each showed: a message box's
''' text (copied with Ctrl+C), else the title.
''' </summary>
Friend NotInheritable Class Dialogs
    Implements IDisposable

    Private ReadOnly answers As Queue(Of String)
    Private ReadOnly watcher As Thread
    Private stopping As Boolean
    Friend ReadOnly Shown As New List(Of String)

    Sub New(ByVal ParamArray commands() As String)
        answers = New Queue(Of String)(commands)
        watcher = New Thread(AddressOf Watch) With {.IsBackground = True}
        watcher.Start()
    End Sub

    Private Sub Watch()
        Do Until stopping
            Dim window As String = Windows().FirstOrDefault()
            If window Is Nothing Then
                Thread.Sleep(200)
                Continue Do
            End If
            Thread.Sleep(500)
            If Not Windows().Contains(window) Then Continue Do
            Run("sh", "-c ""printf '' | xclip -selection clipboard -loops 1 >/dev/null 2>&1""")
            Run("xdotool", "windowfocus --sync " & window & " key ctrl+c")
            Thread.Sleep(200)
            Dim copied() As String = Run("xclip", "-o -selection clipboard").Split({"---------------------------"}, StringSplitOptions.None)
            Shown.Add(If(copied.Length > 3, copied(2).Trim(), Run("xdotool", "getwindowname " & window).Trim()))
            For Each command As String In If(answers.Count > 0, answers.Dequeue(), "key Return").Split(";"c)
                Run("xdotool", "windowfocus --sync " & window & " " & command)
            Next
            For wait As Integer = 1 To 50
                If Not Windows().Contains(window) Then Exit For
                Thread.Sleep(100)
            Next
        Loop
    End Sub

    ''' <summary>The top-level windows shown, by id.</summary>
    Private Shared Function Windows() As String()
        Return Run("xdotool", "search --maxdepth 1 --onlyvisible --name .").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private Shared Function Run(ByVal program As String, ByVal arguments As String) As String
        Dim startInfo As New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using tool As Process = Process.Start(startInfo)
            Dim output As String = tool.StandardOutput.ReadToEnd()
            tool.WaitForExit()
            Return output
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        stopping = True
        watcher.Join()
    End Sub
End Class
