Imports System.IO
Imports LDT
Imports Licensing
Imports Microsoft.Win32
Imports Xunit

Public Class LicenceTests

    ' The module takes Word's application from the loaded add-in when it is first touched: the add-in
    ' loads before a test's own code is compiled.
    Public Sub New()
        ' xUnit creates a new instance for each fact, so this first start with wiped user state
        ' runs before every test and leaves one more document open in the shared Word.
        FirstStart()
    End Sub

    ''' <summary>The key the licence values are encrypted with, as the setup stand-in left it.</summary>
    Private Shared Function LicenceCrypto() As Simple3Des
        Return New Simple3Des(New Simple3Des("25430").DecryptData(Registry.GetValue(ThisAddIn.HKEY_LM_Path, "25450", Nothing)))
    End Function

    <Fact>
    Public Sub RefusingHelperLeavesTheProductUnlicensed()
        ' Set by the AfterQuit handler added below; WordHost.Main's exit handler is never added in
        ' a test run, so a Quit here only closes documents and raises the event.
        Dim quit As Boolean = False
        AddHandler WordHost.Word.AfterQuit, Sub() quit = True
        ' Every load in the run adds a document, so all but the newest are closed through index 1;
        ' the newest one remains, and the final count of zero shows that Quit closed it.
        Do While WordHost.Word.Documents.Count > 1
            WordHost.Word.Documents.Item(1).Close()
        Loop
        ' Each verification is paired with the user value it is expected to leave at 0.
        Dim verifications As New Dictionary(Of String, Action) From {
            {"23604", AddressOf LicenseChecker.LaunchAndVerify},
            {"23698", AddressOf LicenseChecker.VerifyAfterInstall},
            {"23712", AddressOf LicenseChecker.VerifyAfterUpdate}}

        For Each verification In verifications
            ' Flags are reset before each call to not activated, not expired, two uses left:
            ' refusing the helper must leave RemainingUses at 2 rather than spend a use.
            SetFlags(0, 0, 2)
            verification.Value.Invoke()

            Assert.False(ThisAddIn.ProductIsLicensed)
            Assert.Equal(2, LicenseChecker.RemainingUses)
            Assert.Equal(0, UserValue(verification.Key))
        Next
        ' Word is checked only after the loop because the verifications may quit it, and once quit
        ' the stub holds no documents.
        Assert.Equal(0, WordHost.Word.Documents.Count)
        Assert.True(quit)
    End Sub

    <Fact>
    Public Sub SerialKeyIsNotValidatedWhileUnlicensed()
        ' With True the refusal is expected to show one SetLicenseTypeError box; with False it
        ' fails with no dialog. Either way an empty key is refused while unlicensed.
        Using dialogs As New Dialogs()
            Assert.False(LicenseChecker.ValidateSerialKey(True, ""))
            Assert.Equal({"SetLicenseTypeError"}, dialogs.Shown)
        End Using
        Using dialogs As New Dialogs()
            Assert.False(LicenseChecker.ValidateSerialKey(False, ""))
            Assert.Empty(dialogs.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub SerialPrefixPicksItsStoredKey()
        Dim crypto As Simple3Des = LicenceCrypto()
        Dim names As New List(Of String)
        For sku As Integer = 1 To 7
            ' Each SKU owns three names 10 apart, in blocks of 30: SKU 1 uses 24802, 24812 and
            ' 24822; SKU 3 uses 24862, 24872 and 24882; SKU 7 starts at 24982.
            Dim index As Integer = 24802 + (sku - 1) * 30
            Registry.SetValue(ThisAddIn.HKEY_LM_CF_Path, CStr(index), crypto.EncryptData("SKU" & sku))
            Registry.SetValue(ThisAddIn.HKEY_LM_CF_Path, CStr(index + 10), crypto.EncryptData("P" & sku & "-"))
            ' Only SKU 1's PB value is stored encrypted and the others as plain text, yet after a
            ' match PBKey reads PB1 or PB3 as plain text.
            Registry.SetValue(ThisAddIn.HKEY_LM_CF_Path, CStr(index + 20), If(sku = 1, crypto.EncryptData("PB1"), "PB" & sku))
            names.AddRange({CStr(index), CStr(index + 10), CStr(index + 20)})
        Next
        Try
            Assert.True(LicenseChecker.MatchesStoredKey("P3-0001"))
            Assert.Equal({"SKU3", "P3-", "PB3"}, {ThisAddIn.SKUid, ThisAddIn.ValidKeyPrefix, ThisAddIn.PBKey})
            ' A match on SKU 3 leaves AlternateKeyInUse False; the SKU 1 match below is expected
            ' to set it.
            Assert.False(LicenseChecker.AlternateKeyInUse)

            Assert.True(LicenseChecker.MatchesStoredKey("P1-0001"))
            Assert.Equal({"SKU1", "P1-", "PB1"}, {ThisAddIn.SKUid, ThisAddIn.ValidKeyPrefix, ThisAddIn.PBKey})
            Assert.True(LicenseChecker.AlternateKeyInUse)

            ' No match is expected for P5-0001, whose prefix was stored like the others, nor for
            ' Q9-0001, whose prefix was not stored.
            Assert.False(LicenseChecker.MatchesStoredKey("P5-0001"))
            Assert.False(LicenseChecker.MatchesStoredKey("Q9-0001"))
        Finally
            ' OpenSubKey takes a path without the hive name, so the HKEY_LOCAL_MACHINE\ part of
            ' the full path that Registry.SetValue used is cut off.
            Using cf As RegistryKey = Registry.LocalMachine.OpenSubKey(ThisAddIn.HKEY_LM_CF_Path.Substring("HKEY_LOCAL_MACHINE\".Length), True)
                names.ForEach(Sub(name) cf.DeleteValue(name))
            End Using
            LicenseChecker.AlternateKeyInUse = False
        End Try
    End Sub

    <Fact>
    Public Sub RefreshRewritesTheLicenceFilesFromTheUsersValues()
        Dim crypto As Simple3Des = LicenceCrypto()
        ' Kept encrypted: the control file is expected to carry this exact cipher text after
        ' Ctrl02_SN, not the decrypted serial.
        Dim serial As String = crypto.EncryptData("24784")
        Registry.SetValue(ThisAddIn.zAPPsCF, "25322", crypto.EncryptData("24672"))
        Registry.SetValue(ThisAddIn.zAPPsCF, "24498", serial)
        For Each name As String In {"25332", "25342", "25352"}
            Registry.SetValue(ThisAddIn.zAPPsCF, name, crypto.EncryptData(name))
        Next

        ' The refresh returns True yet leaves the product unlicensed: it rewrites the licence,
        ' activation and control files from these user values.
        Assert.True(LicenseChecker.RefreshLicenseFiles(False))

        Assert.False(ThisAddIn.ProductIsLicensed)
        Assert.True(File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zLicense))
        Assert.True(File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zActivated))
        Assert.Contains(ThisAddIn.Ctrl02_SN & serial, File.ReadAllLines(ThisAddIn.LGPMasters & ThisAddIn.zCtrlFile))
        ' Besides the files, the refresh is expected to write Ctrl01_PD to the user value 25282.
        Assert.Equal(ThisAddIn.Ctrl01_PD, Registry.GetValue(ThisAddIn.zAPPsCF, "25282", Nothing))

        ' With the installed zWfile moved away, the same call returns False after one
        ' MasterFilesMissing box; WithoutFile puts the file back even when an assertion fails.
        WithoutFile(ThisAddIn.zPfMstr & ThisAddIn.zWfile,
            Sub()
                Using dialogs As New Dialogs()
                    Assert.False(LicenseChecker.RefreshLicenseFiles(False))
                    Assert.Equal({"MasterFilesMissing"}, dialogs.Shown)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ResetExpiresTheTrial()
        ' Starting activated with three uses left, the reset is expected to end not activated,
        ' expired and with no uses, even though writing the licence files stops at the
        ' WriteLicenseError box.
        SetFlags(1, 0, 3)
        Using dialogs As New Dialogs()
            LicenseChecker.ResetTrialState()
            Assert.Equal({WriteLicenseError}, dialogs.Shown)
        End Using

        Assert.False(ThisAddIn.ProductIsLicensed)
        Assert.Equal({0, 1, 0}, Flags())
    End Sub

    <Fact>
    Public Sub KeyFileDecryptsOnlyWithItsPassword()
        Dim keyFile As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "25590"
        ' Simple3Des gives the same cipher text for the same key and text, so the test can predict
        ' what the file and the third dialog hold.
        Dim cipherText As String = New Simple3Des("pass").EncryptData("PlainText")
        ' Answers in order: the first dialog gets the text PlainText, the second the password
        ' pass, and the third takes the default Return; Shown(2) is that third box.
        Using dialogs As New Dialogs("type PlainText;key Return", "type pass;key Return")
            LicenseChecker.CreateEncryptedKeyFile()
            Assert.Equal("25546" & cipherText, dialogs.Shown(2))
        End Using
        Assert.Equal(cipherText, File.ReadAllText(keyFile))

        Using dialogs As New Dialogs("type pass;key Return")
            LicenseChecker.ReadEncryptedKeyFile()
            ' Shown(1) is the box after the password: with the right one it ends with the
            ' decrypted text, with a wrong one it holds only 25666.
            Assert.Equal("25624PlainText", dialogs.Shown(1))
        End Using
        Using dialogs As New Dialogs("type wrong;key Return")
            LicenseChecker.ReadEncryptedKeyFile()
            Assert.Equal("25666", dialogs.Shown(1))
        End Using
    End Sub

    <Fact>
    Public Sub LogGetsItsHeaderOnceAndALinePerCall()
        ' Deleting the log first makes the first call write the four header lines.
        File.Delete("25770")
        Dim console As New StringWriter
        Dim standardOutput As TextWriter = System.Console.Out
        ' Console output is captured and put back in Finally, so a failing call cannot leave later
        ' tests writing into the StringWriter.
        System.Console.SetOut(console)
        Try
            LicenseChecker.DumpLogFile()
            LicenseChecker.DumpLogFile()
        Finally
            System.Console.SetOut(standardOutput)
        End Try

        ' The file gets the header once and one 25852 line per call: 4 lines after the first call,
        ' 5 after the second.
        Dim log As String() = {"25810", "25824", "25834", "25852", "25852"}
        Assert.Equal(log, File.ReadAllLines("25770"))
        ' Each call also echoes the whole log to the console, so the console holds the 4 lines and
        ' then the 5, nine lines that each end in a newline.
        Assert.Equal(String.Join(Environment.NewLine, log.Take(4).Concat(log)) & Environment.NewLine, console.ToString())
    End Sub
End Class
