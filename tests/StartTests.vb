Imports System.IO
Imports LDT
Imports Licensing
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Win32
Imports Xunit

Public Class StartTests
    ''' <summary>
    ''' Message boxes are recorded by their copied text, so the layout must be exact: 23054, a blank
    ''' line, the offered folder as {0}, a blank line, then 22986.
    ''' </summary>
    Private Const DocumentsQuestion As String = "23054" & vbCrLf & vbCrLf & "{0}" & vbCrLf & vbCrLf & "22986"
    ''' <summary>
    ''' Must equal the copied text character for character, including the two spaces and the line
    ''' break inside the sentence.
    ''' </summary>
    Private Const DesktopQuestion As String = "A shortcut to the LDT template has been added to the start menu.  Do you" & vbCrLf & "also want to add the shortcut to the desktop?"

    <Fact>
    Public Sub FirstStartSetsUpTheUserAndAsksForTheTerms()
        FreshUser()
        Dim addIn As ThisAddIn
        ' Return keeps the offered documents folder, Return accepts the desktop shortcut, Escape
        ' declines the terms; Shown records the two message boxes by text and the terms dialog by
        ' its title.
        Using dialogs As New Dialogs("key Return", "key Return", "key Escape")
            addIn = WordHost.Load()
            Assert.Equal({String.Format(DocumentsQuestion, UserFolder), DesktopQuestion, "Trial Terms"}, dialogs.Shown)
        End Using

        ' The loaded instance is expected to be the one the add-in host hands out.
        Assert.Same(addIn, AddInHost.AddInHost.ThisAddIn)
        ' The kept folder is stored for the user under georgeDirectory.
        Assert.Equal(UserFolder, Registry.GetValue(ThisAddIn.HKEY_CU, "georgeDirectory", Nothing))
        Assert.True(File.Exists(ThisAddIn.LGPMasters & ThisAddIn.LGPWorking & "\Collection.lgp"))
        Assert.True(File.Exists(WordHost.Word.Options.DefaultFilePath(WdDefaultFilePath.wdUserTemplatesPath) & ThisAddIn.LGProTemplate))
        ' The Wsh stub saves a shortcut as text, so its target can be read back as the TargetPath=
        ' line.
        Assert.Contains("TargetPath=" & ThisAddIn.userTemplates & ThisAddIn.LGProTemplate, File.ReadAllLines(StartMenuShortcut))
        Assert.True(File.Exists(DesktopShortcut))
        ' This version is what the upgrade test overwrites with an older one to make the next
        ' start an upgrade.
        Assert.NotNull(Registry.GetValue(ThisAddIn.zAPPsCF, "Version", Nothing))
    End Sub

    <Fact>
    Public Sub NoTakesTheDocumentsFolderFromThePickerAndCancelAsksAgain()
        FreshUser()
        ' Trace: Tab Return answers No and opens the picker, Escape cancels it so the question
        ' comes back, Tab Return opens the picker again, Return accepts it, Tab Return says No to
        ' the desktop, Escape declines the terms.
        Using dialogs As New Dialogs("key Tab Return", "key Escape", "key Tab Return", "key Return", "key Tab Return", "key Escape")
            WordHost.Load()
            Dim question As String = String.Format(DocumentsQuestion, UserFolder)
            Assert.Equal({question, "Browse For Folder", question, "Browse For Folder", DesktopQuestion, "Trial Terms"}, dialogs.Shown)
        End Using

        ' Return in the picker accepts its preselected folder, which the test expects to be the
        ' user profile, stored as LGPTemplatePath.
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), Registry.GetValue(ThisAddIn.HKEY_CU, "LGPTemplatePath", Nothing))
        ' Tab Return answered No to the desktop question, so no desktop shortcut is made.
        Assert.False(File.Exists(DesktopShortcut))
    End Sub

    <Fact>
    Public Sub SecondStartAsksNothingAndKeepsTheUsersFiles()
        FirstStart()
        ' Changing the working collection shows whether a second start copies the masters over it.
        File.WriteAllText(ThisAddIn.LGPMasters & ThisAddIn.LGPWorking & "\Collection.lgp", "the user's collection")
        ' Only the terms dialog appears; the folder and shortcut questions come on the first
        ' start.
        Using dialogs As New Dialogs("key Escape")
            WordHost.Load()
            Assert.Equal({"Trial Terms"}, dialogs.Shown)
        End Using

        Assert.Equal("the user's collection", File.ReadAllText(ThisAddIn.LGPMasters & ThisAddIn.LGPWorking & "\Collection.lgp"))
    End Sub

    <Fact>
    Public Sub UpgradeSetsTheUsersFilesAsideAndTakesTheNewMasters()
        FirstStart()
        File.WriteAllText(ThisAddIn.LGPMasters & ThisAddIn.LGPWorking & "\Collection.lgp", "the user's collection")
        ' A stored version older than the add-in's makes this start an upgrade: the desktop
        ' question comes back, the documents question does not.
        Registry.SetValue(ThisAddIn.zAPPsCF, "Version", "0.9.0.0")
        Using dialogs As New Dialogs("key Tab Return", "key Escape")
            WordHost.Load()
            Assert.Equal({DesktopQuestion, "Trial Terms"}, dialogs.Shown)
        End Using

        ' The working collection now has the master's empty content, and the user's copy sits in
        ' Empty_1.
        Assert.Equal("", File.ReadAllText(ThisAddIn.LGPMasters & ThisAddIn.LGPWorking & "\Collection.lgp"))
        Assert.Equal("the user's collection", File.ReadAllText(ThisAddIn.LGPMasters & "\Empty_1\Collection.lgp"))
    End Sub

    <Fact>
    Public Sub DecliningTheTermsLeavesTheProductUnlicensed()
        FirstStart()
        ' Flags as if activated with three uses: declining the terms is expected to clear
        ' activation, mark expiry and zero the uses.
        SetFlags(1, 0, 3)
        Using dialogs As New Dialogs("key Escape")
            Assert.False(LicenseChecker.CheckLicense())
            Assert.Equal({"Trial Terms"}, dialogs.Shown)
        End Using

        Assert.True(ThisAddIn.RejectedTerms)
        Assert.False(ThisAddIn.StartLDT)
        Assert.Equal({0, 1, 0}, Flags())
    End Sub

    <Fact>
    Public Sub AcceptingStopsAtTheHiddenClassAndLaterRunsExpire()
        FirstStart()
        ' Accepting goes on to write the licence files, which stops at WriteLicenseError, then an
        ' AltSolutionMsg box follows; CheckLicense still returns False.
        Using dialogs As New Dialogs("key Return", "key Return", "key Return")
            Assert.False(LicenseChecker.CheckLicense())
            Assert.Equal({"Trial Terms", WriteLicenseError, "AltSolutionMsg023944AltSolutionMsg1"}, dialogs.Shown)
        End Using
        Assert.False(ThisAddIn.RejectedTerms)
        ' The acceptance is kept as 24480 = 1, and the licence file exists even though writing
        ' stopped.
        Assert.Equal(1, UserValue("24480"))
        Assert.True(File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zLicense))

        ' A later run with the terms already accepted skips them: writing fails again,
        ' ActivationError0 follows, and the trial expires.
        SetFlags(1, 0, 3)
        Using dialogs As New Dialogs("key Return", "key Return")
            Assert.False(LicenseChecker.CheckLicense())
            Assert.Equal({WriteLicenseError, "ActivationError0"}, dialogs.Shown)
        End Using
        Assert.False(ThisAddIn.ProductIsLicensed)
        Assert.Equal({0, 1, 0}, Flags())
    End Sub

    <Fact>
    Public Sub MissingLicenceFilesStopTheCheck()
        FirstStart()
        ' With the installed zLicense file moved away, CheckLicense returns False after one
        ' LicenseFilesMissing box, and no terms dialog is shown.
        WithoutFile(ThisAddIn.zPfMstr & ThisAddIn.zLicense,
            Sub()
                Using dialogs As New Dialogs()
                    Assert.False(LicenseChecker.CheckLicense())
                    Assert.Equal({"LicenseFilesMissing"}, dialogs.Shown)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ShutdownDisposesTheCollections()
        ' The handlers are added after the load, so only the unload's events are caught.
        Dim addIn As ThisAddIn = FirstStart()
        Dim events As New List(Of String)
        AddHandler addIn.Shutdown, Sub() events.Add("Shutdown")
        AddHandler addIn.CustomTaskPanes.Disposed, Sub() events.Add("CustomTaskPanes")
        AddHandler addIn.VstoSmartTags.Disposed, Sub() events.Add("VstoSmartTags")

        WordHost.Unload(addIn)

        ' Expected order: the smart tags are disposed first, then the task panes, and the Shutdown
        ' event is raised last.
        Assert.Equal({"VstoSmartTags", "CustomTaskPanes", "Shutdown"}, events)
    End Sub
End Class
