Imports System.IO
Imports System.Security.Permissions
Imports System.Text
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports LDT

Namespace Licensing
    Partial Module LicenseChecker

#Region " Variable Declarations "

        ''' <summary>
        ''' AttemptLimit starts at three, the same starting value as RemainingUses.
        ''' </summary>
        Public AttemptLimit As Integer = 3
        ''' <summary>
        ''' WriteLicenseFiles sets this flag after it has written the working files. CheckLicense
        ''' also sets it after a successful first-run write.
        ''' </summary>
        Public FilesWritten As Boolean = False
        ''' <summary>
        ''' When the product is licensed, WriteLicenseFiles and RefreshLicenseFiles stamp this fixed
        ''' date as the last-write time of the activated file. The trial path stamps activationDate
        ''' there instead, and VerifyTrialCopy compares that value.
        ''' </summary>
        Public LicenseDate As Date = #5/31/2012#
        ''' <summary>
        ''' Trial uses left. It is zeroed whenever the product is licensed or expired, and read back
        ''' from the registry after the helper executable runs. VerifyTrialCopy recomputes it from
        ''' the activated file's timestamp and accepts only 1 to 3; the registry stores this value
        ''' under the third status name.
        ''' </summary>
        Public RemainingUses As Integer = 3
        ''' <summary>
        ''' Captured once when the module first initializes; these are not re-read if the
        ''' environment changes later.
        ''' </summary>
        Public UserName As String = Environment.UserName
        Public MachineName As String = Environment.MachineName
        ''' <summary>
        ''' WriteLicenseFiles copies this value into ThisAddIn.ProdSerial only when the product is
        ''' already licensed. Otherwise a placeholder serial is written.
        ''' </summary>
        Public ProductKey As String = Nothing
        ''' <summary>
        ''' WmiLocator and WmiDrive are late-bound COM objects. VerifyTrialCopy and
        ''' WriteLicenseFiles create them only to read a drive value, and both release them again
        ''' straight after.
        ''' </summary>
        Public WmiLocator As Object = Nothing
        Public WmiDrive As Object = Nothing
        ''' <summary>
        ''' Holds the first four and the last four hex digits of a drive property, with a resource
        ''' separator between them. It is written into the control file as MachineAddr and later
        ''' compared with MachineAddr on each trial check.
        ''' </summary>
        Public DriveSignature As String = Nothing
        Public ProductRegistryPath As String = ResourceKeys.StringTable.GetString(23550)
        ''' <summary>
        ''' MatchesStoredKey sets this only when a serial matches the first stored prefix. In that
        ''' case CheckLicense still accepts the registered copy but leaves ProductIsLicensed False.
        ''' </summary>
        Public AlternateKeyInUse As Boolean = False

        ''' <summary>
        ''' The encrypted forms of the five control-file fields, shared by ReadControlFile,
        ''' WriteLicenseFiles, RefreshLicenseFiles and WriteMachineRegistry. WriteMachineRegistry
        ''' writes whatever these hold at that moment, so it must run only after one of the writers
        ''' has filled them.
        ''' </summary>
        Private encSerial As String = ResourceKeys.StringTable.GetString(23582)
        Private encMachineAddr As String = ResourceKeys.StringTable.GetString(23582)
        Private encActDate As String = ResourceKeys.StringTable.GetString(23582)
        Private encRegDate As String = ResourceKeys.StringTable.GetString(23582)
        Private encStatus As String = ResourceKeys.StringTable.GetString(23582)
        ''' <summary>
        ''' CheckLicense resets this to today. VerifyTrialCopy replaces it with the activated file's
        ''' timestamp, and ResetTrialState moves it back before rewriting the files.
        ''' WriteLicenseFiles turns it into ActDate and into the trial timestamp.
        ''' </summary>
        Private activationDate As Date = Date.Today
        Private statusNote As String = String.Empty
        ''' <summary>
        ''' FormatErrorCode and FormatDayCount overwrite this message each time they run.
        ''' </summary>
        Private statusMessage As String = String.Empty
        ''' <summary>
        ''' WriteLicenseFiles sets these two when the serial file supplies a real key, that is, one
        ''' other than the placeholder. CheckLicense then runs UpdateInstallation, which writes
        ''' pendingSerial to the registry before starting its helper.
        ''' </summary>
        Private serialFromFile As Boolean = False
        Private pendingSerial As String = Nothing
        ''' <summary>
        ''' The Word instance of the host add-in, taken once at module initialization. It is used to
        ''' close the active document, to quit Word, and in the Word version checks of
        ''' MatchesStoredKey.
        ''' </summary>
        Private wordApp As Microsoft.Office.Interop.Word.Application = AddInHost.AddInHost.ThisAddIn.Application

#End Region


        Public Sub LaunchAndVerify()
            ' The current add-in version goes into zAPPsCF before the helper runs.
            ' ValidateSerialKey and VerifyRegisteredCopy later read that same value back.
            My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(23594), My.Application.Info.Version.ToString)
            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23604), 1)
            ' Blocks until the helper executable exits, because the registry values it leaves
            ' behind are read immediately afterwards.
            Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & ThisAddIn.CommonSubPath & ResourceKeys.StringTable.GetString(23614)).WaitForExit()
            ' Counts as licensed only when the three status values read 1, 0 and 0 in that order.
            ' A missing value defaults to 0, so a missing first value always means unlicensed. And
            ' is not short-circuiting, so all three values are read every time.
            If My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), 0) = 1 And My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23682), 0) = 0 And My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), 0) = 0 Then
                RemainingUses = 0
                ThisAddIn.ProductIsLicensed = True
                ' Closes the active document only if it has no unsaved changes. Word then quits
                ' only when no documents remain, so an unsaved document keeps Word open.
                If wordApp.ActiveDocument.Saved Then wordApp.ActiveDocument.Close()
                My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23604), 0)
                If wordApp.Documents.Count = 0 Then wordApp.Quit()
            Else
                ' When unlicensed, the trial count left by the helper in the third status value
                ' becomes the in-memory count.
                RemainingUses = My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), 0)
                ThisAddIn.ProductIsLicensed = False
            End If
            ' The flag set before the helper ran is cleared on both branches, so the next helper
            ' run does not see it.
            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23604), 0)
        End Sub

        Public Sub VerifyAfterInstall()
            ' Follows the same pattern as LaunchAndVerify but uses its own flag name. Here Word is
            ' closed on the unlicensed branch rather than the licensed one.
            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23698), 1)
            Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & ThisAddIn.CommonSubPath & ResourceKeys.StringTable.GetString(23614)).WaitForExit()
            ' Uses the same 1, 0, 0 test as LaunchAndVerify.
            If My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), 0) = 1 And My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23682), 0) = 0 And My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), 0) = 0 Then
                RemainingUses = 0
                ThisAddIn.ProductIsLicensed = True
            Else
                RemainingUses = My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), 0)
                ThisAddIn.ProductIsLicensed = False
                ' On failure the saved active document is closed, and Word quits when no documents
                ' remain open.
                If wordApp.ActiveDocument.Saved Then wordApp.ActiveDocument.Close()
                My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23698), 0)
                If wordApp.Documents.Count = 0 Then wordApp.Quit()
            End If
            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23698), 0)
        End Sub

        Public Sub VerifyAfterUpdate()
            ' Follows the same helper pattern with a third flag name. It only records the outcome
            ' and never closes documents or Word.
            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23712), 1)
            Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & ThisAddIn.CommonSubPath & ResourceKeys.StringTable.GetString(23614)).WaitForExit()
            If My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), 0) = 1 And My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23682), 0) = 0 And My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), 0) = 0 Then
                RemainingUses = 0
                ThisAddIn.ProductIsLicensed = True
            Else
                RemainingUses = My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), 0)
                ThisAddIn.ProductIsLicensed = False
            End If
            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23712), 0)
        End Sub

        ''' <summary>
        ''' Compares the product key supplied by the key helper object with the installed version
        ''' and tells the user which key matches the installed edition.
        ''' </summary>
        ''' <param name="zShowMessage">Boolean: True to show messages, False to not.</param>
        ''' <param name="zLicenseKey">Receives the product key read from the key helper object.</param>
        ''' <returns>Boolean: True if a product key was examined, False if not.</returns>
        Public Function ValidateSerialKey(ByRef zShowMessage As Boolean, ByVal zLicenseKey As String) As Boolean
            ' Returns False when the product is unlicensed, when no key or stored version can be
            ' read, or when anything throws. Every path that reaches a comparison returns True,
            ' whether or not the key matched.
            Try
                ' With messages on, an unlicensed product gets a warning first. With messages off,
                ' it returns False silently.
                If zShowMessage = True Then
                    If ThisAddIn.ProductIsLicensed = False Then
                        MessageBox.Show(Localization.ResourceStrings.SetLicenseTypeError(), ThisAddIn.LGPVersion,
                                       MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If 'ThisAddIn.ProductIsLicensed = False
                Else
                    If ThisAddIn.ProductIsLicensed = False Then Return False
                End If 'zShowMessage = True Then
                ' Reads the version value that LaunchAndVerify, UpdateInstallation and
                ' VerifyRegisteredCopy store under zAPPsCF. The default "" makes a missing value
                ' fail the check on the next condition.
                Dim zLGPVersion As String = My.Computer.Registry.GetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(23594), "")
                ' Creates a late-bound COM object from a resource ProgID, calls two methods on it,
                ' then reads a property as the key. The incoming zLicenseKey value is replaced by
                ' that read.
                Dim zObject As Object = CreateObject(ResourceKeys.StringTable.GetString(23722), "")
                CallByName(zObject, ResourceKeys.StringTable.GetString(23766), CallType.Method, ResourceKeys.StringTable.GetString(23778), ResourceKeys.StringTable.GetString(23788), False)
                CallByName(zObject, ResourceKeys.StringTable.GetString(23880), CallType.Method, "")
                zLicenseKey = CallByName(zObject, ResourceKeys.StringTable.GetString(23892), CallType.Get)
                ' An empty key or an empty stored value ends the check with False. Or evaluates
                ' both sides.
                If zLicenseKey = "" Or zLGPVersion = "" Then
                    If zShowMessage = True Then
                        MessageBox.Show(Localization.ResourceStrings.NoLicenseError(), ThisAddIn.LGPVersion,
                                       MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If 'zShowMessage = True 
                    Return False
                ElseIf zLicenseKey = zLGPVersion Or InStr(zLicenseKey, ResourceKeys.StringTable.GetString(23920)) <> 0 Then
                    If zShowMessage = True Then
                        MessageBox.Show(Localization.ResourceStrings.LicenseKeyNotUnique(), ThisAddIn.LGPVersion,
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return True
                    End If 'zShowMessage = True 
                    Return True
                End If 'zLicenseKey = zLGPVersion
                ' Despite its name, last2Chars holds the first two characters of the stored value.
                ' For example, key "AB…" against stored "AB…" gives equal prefixes and goes to the
                ' Yes/No dialog; "CD…" against "AB…" goes to a mismatch branch.
                Dim first2Chars As String = Left(zLicenseKey, 2)
                Dim last2Chars As String = Left(zLGPVersion, 2)
                ' Unlike the earlier messages, these mismatch messages appear whatever
                ' zShowMessage holds. With a perpetual license they show the full stored value and
                ' the full key.
                If first2Chars <> last2Chars And ThisAddIn.PerpetualLicense = True Then
                    MessageBox.Show(Localization.ResourceStrings.IncorrectKeyMsg() & ResourceKeys.StringTable.GetString(23932) &
                    zLGPVersion & ResourceKeys.StringTable.GetString(23938) & Localization.ResourceStrings.IncorrectKeyMsg1() & ResourceKeys.StringTable.GetString(23932) &
                    zLicenseKey & ResourceKeys.StringTable.GetString(23944) & Localization.ResourceStrings.IncorrectKeyMsg2(), ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return True
                ElseIf first2Chars <> last2Chars And ThisAddIn.PerpetualLicense = False Then
                    ' Without a perpetual license, the same message shows only the two
                    ' two-character prefixes and ends with a different resource text.
                    MessageBox.Show(Localization.ResourceStrings.IncorrectKeyMsg() & ResourceKeys.StringTable.GetString(23932) & last2Chars & ResourceKeys.StringTable.GetString(23938) & Localization.ResourceStrings.IncorrectKeyMsg1() & ResourceKeys.StringTable.GetString(23932) &
                        first2Chars & ResourceKeys.StringTable.GetString(23944) & Localization.ResourceStrings.IncorrectKeyMsg5(), ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return True
                Else
                    Dim zDR As DialogResult
                    ' When the prefixes are equal, the user chooses Yes or No. Only Yes leads on
                    ' to starting an external target.
                    zDR = MessageBox.Show(Localization.ResourceStrings.IncorrectKeyMsg() & ResourceKeys.StringTable.GetString(23932) & zLGPVersion & ResourceKeys.StringTable.GetString(23938) & Localization.ResourceStrings.IncorrectKeyMsg1() & ResourceKeys.StringTable.GetString(23932) &
                            zLicenseKey & ResourceKeys.StringTable.GetString(23944) & Localization.ResourceStrings.IncorrectKeyMsg3(), ThisAddIn.LGPVersion, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If zDR = DialogResult.Yes Then
                        MessageBox.Show(Localization.ResourceStrings.URLToLicense() & ResourceKeys.StringTable.GetString(23944) & Localization.ResourceStrings.IncorrectKeyMsg4(),
                    ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Picks what to start by whether LocalMachine registry keys exist. The
                        ' resource target 23996 is used when the first key is missing, or when a
                        ' second key built from the Word application's ToString is missing.
                        ' Otherwise target 24214 is started.
                        If My.Computer.Registry.LocalMachine.OpenSubKey(ResourceKeys.StringTable.GetString(23952)) Is Nothing = True Then
                            Process.Start(ResourceKeys.StringTable.GetString(23996))
                        Else
                            If My.Computer.Registry.LocalMachine.OpenSubKey(ResourceKeys.StringTable.GetString(24136) & AddInHost.AddInHost.ThisAddIn.Application.ToString & ResourceKeys.StringTable.GetString(24192)) Is Nothing = True Then
                                Process.Start(ResourceKeys.StringTable.GetString(23996))
                            Else
                                Process.Start(ResourceKeys.StringTable.GetString(24214))
                            End If
                        End If
                    End If 'zDR = DialogResult.Yes Then
                End If 'first2Chars <> last2Chars
                ' Reached after any of the prefix branches, so a compared key always yields True
                ' here.
                Return True
            Catch ex As Exception
                ' Any failure, such as COM creation, a method call or the property read, clears
                ' Err and reports no license when messages are on. The result is False.
                Err.Clear()
                If zShowMessage = True Then
                    MessageBox.Show(Localization.ResourceStrings.NoLicenseError(), ThisAddIn.LGPVersion,
                                   MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Runs the update helper and records whether the updated installation is licensed.
        ''' </summary>
        ''' <returns>Boolean: True if the updated installation is licensed, False if not.</returns>
        Private Function UpdateInstallation() As Boolean
            ' Local handle to the same host Word application that wordApp refers to.
            Dim zWordApp As Microsoft.Office.Interop.Word.Application = AddInHost.AddInHost.ThisAddIn.Application

            ' The serial that WriteLicenseFiles kept in pendingSerial is written to HKCU before
            ' the helper starts. The version and the start flag are written too.
            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(24362), pendingSerial)
            My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(23594), My.Application.Info.Version.ToString)
            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23604), 1)
            ' Processes pending window messages before WaitForExit blocks the UI thread.
            Application.DoEvents()
            ' Unlike the other helper launches, this path is built from Publisher and
            ' ProductVersion around resource fragments rather than from CommonSubPath.
            Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & ResourceKeys.StringTable.GetString(24370) & ThisAddIn.Publisher & ResourceKeys.StringTable.GetString(24376) & ThisAddIn.ProductVersion & ResourceKeys.StringTable.GetString(24396)).WaitForExit()
            ' Uses the same 1, 0, 0 success test as the other helper runs.
            If My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), 0) = 1 And My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23682), 0) = 0 And My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), 0) = 0 Then
                RemainingUses = 0
                ThisAddIn.ProductIsLicensed = True
                My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23604), 0)
                ' Checks the document count before touching ActiveDocument, then quits Word only
                ' when the licensed branch has left no documents open.
                If zWordApp.Documents.Count > 0 Then
                    If zWordApp.ActiveDocument.Saved Then zWordApp.ActiveDocument.Close()
                End If 'zWordApp.Documents.Count > 0 Then
                If zWordApp.Documents.Count = 0 Then zWordApp.Quit()
                Return True
            Else
                ' On failure the trial count is read back and the second status value is set to 1.
                ' Later 1, 0, 0 tests therefore fail until something clears it.
                RemainingUses = My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), 0)
                My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23682), 1)
                My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23604), 0)
                ThisAddIn.ProductIsLicensed = False
                If zWordApp.Documents.Count > 0 Then
                    ' The unlicensed branch closes a saved active document but never quits Word.
                    If zWordApp.ActiveDocument.Saved Then zWordApp.ActiveDocument.Close()
                End If 'zWordApp.Documents.Count > 0 Then
                Return False
            End If
        End Function

        ''' <summary>
        ''' Checks the license files and control file and decides whether the product is licensed.
        ''' </summary>
        ''' <returns>Boolean: True if the product may run, False if not.</returns>
        Function CheckLicense() As Boolean
            ' Today's date as text, stored later under the PowerPoint preference key on the
            ' first-run path.
            Dim todayText As String = Date.Today.Date.ToString
            ' These decryption steps run before the Try. Any exception they raise therefore
            ' reaches the caller instead of the error dialog at the end. The result of the first
            ' DecryptData call is not kept.
            Dim zEncryptKey As String = GetEncryptionKey()
            Dim zCrypto As Simple3Des = New Simple3Des(zEncryptKey)
            zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_Path, ResourceKeys.StringTable.GetString(24458), Nothing))
            ' The decrypted suffix is appended to PrdPref to name the HKCU product subkey, which
            ' is created below and receives the status value later.
            Dim productSuffix As String = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24470), Nothing))
            zEncryptKey = Nothing
            Try
                activationDate = Date.Today
                ' An access check that fails ends the check with False. This method shows no
                ' message for it.
                If AddInHost.AddInHost.ThisAddIn.AccessPrivilegeOK() = False Then Return False
                ' Takes the first character of zPfMstr. VerifyTrialCopy and WriteLicenseFiles pass
                ' its ToString to the drive lookup.
                ThisAddIn.PrimaryDrive = ThisAddIn.zPfMstr(0)
                ' Both master files in zPfMstr must exist before anything is written.
                ' WriteLicenseFiles and RefreshLicenseFiles copy from them.
                If Not (File.Exists(ThisAddIn.zPfMstr & ThisAddIn.zLicense) And File.Exists(ThisAddIn.zPfMstr & ThisAddIn.zWfile)) Then
                    MessageBox.Show(Localization.ResourceStrings.LicenseFilesMissing(), ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If 'Not (File.Exists(zPfMstr & zLicense) And File.Exists(zPfMstr & zWfile)) Then
                If Registry.CurrentUser.OpenSubKey(ThisAddIn.PrdPref & productSuffix) Is Nothing Then
                    Registry.CurrentUser.CreateSubKey(ThisAddIn.PrdPref & productSuffix)
                End If 'Registry.CurrentUser.OpenSubKey(PrdPref & productSuffix) Is Nothing Then

                ' Clears the acceptance flag. Only the first-run path sets it back to 1, and only
                ' after the terms are accepted.
                My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(24480), 0)
                If Not Directory.Exists(ThisAddIn.LGPMasters) Then Directory.CreateDirectory(ThisAddIn.LGPMasters)
                ' Recovery step. When none of the three working files exist, the files are rebuilt
                ' from a saved registry copy. The HKLM copy is preferred when its serial value
                ' exists; otherwise the zAPPsCF copy is used if present.
                If Not File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zActivated) And Not File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zCtrlFile) And Not File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zLicense) = True Then
                    If My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24488), Nothing) <> Nothing Then
                        ' If the rebuild fails, any partly written files and the zAPPsCF key are
                        ' removed. The block below then treats the machine as a first run.
                        If Not RefreshLicenseFiles(True) = True Then
                            If File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zActivated) Then File.Delete(ThisAddIn.LGPMasters & ThisAddIn.zActivated)
                            If File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zCtrlFile) Then File.Delete(ThisAddIn.LGPMasters & ThisAddIn.zCtrlFile)
                            If File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zLicense) Then File.Delete(ThisAddIn.LGPMasters & ThisAddIn.zLicense)
                            My.Computer.Registry.CurrentUser.DeleteSubKey(ThisAddIn.zAPPsCF)
                        End If 'RefreshLicenseFiles Then
                    ElseIf My.Computer.Registry.GetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(24498), Nothing) <> Nothing Then
                        ' Same rebuild as above, but from the zAPPsCF copy, with the same cleanup
                        ' when it fails.
                        If Not RefreshLicenseFiles(False) = True Then
                            If File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zActivated) Then File.Delete(ThisAddIn.LGPMasters & ThisAddIn.zActivated)
                            If File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zCtrlFile) Then File.Delete(ThisAddIn.LGPMasters & ThisAddIn.zCtrlFile)
                            If File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zLicense) Then File.Delete(ThisAddIn.LGPMasters & ThisAddIn.zLicense)
                            My.Computer.Registry.CurrentUser.DeleteSubKey(ThisAddIn.zAPPsCF)
                        End If 'RefreshLicenseFiles Then
                    End If
                End If 'Not File.Exists(LGPMasters & zActivated) And Not File.Exists(LGPMasters & zCtrlFile) Then
                ' Still no working files after recovery means a first run. The Office application
                ' number is recorded and the terms dialog is shown modally.
                If Not File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zActivated) And Not File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zCtrlFile) And Not File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zLicense) = True Then
                    My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(24508), ThisAddIn.OfficeAppNumber)
                    ThisAddIn.StartLDT = True
                    Dim zForm2 As New frmDemoMsg
                    zForm2.ShowDialog()
                    ' Rejected terms mark the product expired (status values 0, 1, 0) with zero
                    ' uses, and the method returns False.
                    If ThisAddIn.RejectedTerms = True Then
                        My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), 0)
                        My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23682), 1)
                        My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), 0)
                        RemainingUses = 0
                        ThisAddIn.StartLDT = False
                        Return False
                    Else
                        ' Sets the acceptance flag. ProductIsLicensed is cleared before
                        ' WriteLicenseFiles so that the files are written as a trial record with
                        ' trial status and an activationDate timestamp.
                        My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(24480), 1)
                        ThisAddIn.ProductIsLicensed = False
                        If WriteLicenseFiles() = True Then
                            FilesWritten = True
                            ' These writes must come after WriteLicenseFiles, because it resets
                            ' the same preference values through ResetPreferenceFlags.
                            My.Computer.Registry.SetValue(ThisAddIn.zAPPsWrdPref, ResourceKeys.StringTable.GetString(24518), ResourceKeys.StringTable.GetString(24538))
                            My.Computer.Registry.SetValue(ThisAddIn.zAPPsPPTPref, ResourceKeys.StringTable.GetString(24518), ResourceKeys.StringTable.GetString(24538))
                            My.Computer.Registry.SetValue(ThisAddIn.zAPPsXLSPref, ResourceKeys.StringTable.GetString(24518), ResourceKeys.StringTable.GetString(24538))
                            My.Computer.Registry.SetValue(ThisAddIn.zAPPsWrdPref, ResourceKeys.StringTable.GetString(24548), ResourceKeys.StringTable.GetString(24562))
                            My.Computer.Registry.SetValue(ThisAddIn.zAPPsPPTPref, ResourceKeys.StringTable.GetString(24548), ResourceKeys.StringTable.GetString(24562))
                            My.Computer.Registry.SetValue(ThisAddIn.zAPPsXLSPref, ResourceKeys.StringTable.GetString(24548), ResourceKeys.StringTable.GetString(24562))
                            ' If the first status value already reads 1, the product is marked
                            ' licensed. Otherwise the trial state is stored: status 0, 1 and the
                            ' current RemainingUses, normally 3 on a first run.
                            If My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), 0) = 1 Then
                                My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23682), 0)
                                My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), 0)
                                ThisAddIn.ProductIsLicensed = True
                            Else
                                My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), 0)
                                My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23682), 1)
                                My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), RemainingUses)
                            End If
                            ' Stores the encrypted status just produced by WriteLicenseFiles under
                            ' the product subkey created earlier from PrdPref and productSuffix.
                            My.Computer.Registry.SetValue(ResourceKeys.StringTable.GetString(24568) & ThisAddIn.PrdPref & productSuffix, ResourceKeys.StringTable.GetString(24608), encStatus)
                            My.Computer.Registry.SetValue(ThisAddIn.zAPPsPPTPref, ResourceKeys.StringTable.GetString(24616), todayText)
                            ' A serial found in the serial file sends the user through
                            ' UpdateInstallation. Success shows the settings message and returns
                            ' True; failure stores the expired state and returns False.
                            If serialFromFile = True Then
                                If UpdateInstallation() = True Then
                                    MsgBox(Localization.ResourceStrings.CreateSettingsFile(), MsgBoxStyle.Information, ThisAddIn.LGPVersion)
                                    Return True
                                Else
                                    My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), 0)
                                    My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23682), 1)
                                    My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), 0)
                                    RemainingUses = 0
                                    Return False
                                End If
                            Else
                                ' With no serial from file, the new trial is accepted straight
                                ' away.
                                MsgBox(Localization.ResourceStrings.CreateSettingsFile(), MsgBoxStyle.Information, ThisAddIn.LGPVersion)
                                Return True
                            End If 'serialFromFile = True Then
                        Else
                            ' WriteLicenseFiles failed, so the product is marked expired. A
                            ' two-part alternative-solution message is shown.
                            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), 0)
                            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23682), 1)
                            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), 0)
                            MessageBox.Show(Localization.ResourceStrings.AltSolutionMsg0() & ResourceKeys.StringTable.GetString(23944) & Localization.ResourceStrings.AltSolutionMsg1(),
                                        ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return False
                        End If 'WriteLicenseFiles Then
                    End If 'ThisAddIn.RejectedTerms = True Then
                ElseIf File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zActivated) And File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zCtrlFile) Then
                    If ReadControlFile() = True Then
                        ' AndAlso ensures VerifyRegisteredCopy, with its helper launch and
                        ' template copy, runs only when the status equals the registered value.
                        If ThisAddIn.ProdStatus = ResourceKeys.StringTable.GetString(24628) AndAlso VerifyRegisteredCopy() Then
                            ' A serial matched through the first prefix still passes, but the
                            ' product stays unlicensed. The status values are stored as 1, 0, 0 in
                            ' both cases.
                            If AlternateKeyInUse = False Then
                                ThisAddIn.ProductIsLicensed = True
                            Else
                                ThisAddIn.ProductIsLicensed = False
                            End If
                            RemainingUses = 0
                            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), 1)
                            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23682), 0)
                            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), RemainingUses)
                            ' Weekly key check. When update preferences are on and the stored
                            ' next-check date is before today, the key is validated silently and
                            ' the next date is set seven days ahead. For example, a stored
                            ' yesterday becomes today plus 7; a missing value converts to the
                            ' minimum date, so the check runs.
                            If ThisAddIn.uPrefUpdates = ResourceKeys.StringTable.GetString(24538) Then
                                If CDate(My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(24650), Nothing)) < Today() Then
                                    Dim zShowMessage As Boolean = False
                                    ValidateSerialKey(zShowMessage, "")
                                    activationDate = DateAdd(DateInterval.Day, 7, Date.Today)
                                    My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(24650), activationDate)
                                End If
                            End If
                            Return True
                        End If
                        ' Clears the first status value before the trial test, so a failed
                        ' registered check cannot leave it at 1.
                        My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), 0)
                        ' Trial status passes only if VerifyTrialCopy accepts the timestamp, the
                        ' remaining days and the drive signature. The RemainingUses it computed is
                        ' stored, followed by the same weekly key check.
                        If ThisAddIn.ProdStatus = ResourceKeys.StringTable.GetString(24672) AndAlso VerifyTrialCopy() Then
                            ThisAddIn.ProductIsLicensed = False
                            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), 0)
                            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), RemainingUses)
                            If ThisAddIn.uPrefUpdates = ResourceKeys.StringTable.GetString(24538) Then
                                If CDate(My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(24650), Nothing)) < Today() Then
                                    Dim zShowMessage As Boolean = False
                                    ValidateSerialKey(zShowMessage, "")
                                    activationDate = DateAdd(DateInterval.Day, 7, Date.Today)
                                    My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(24650), activationDate)
                                End If
                            End If
                            Return True
                        End If
                    End If 'ReadControlFile() = True Then
                End If 'Not File.Exists(LGPMasters & zActivated) And Not File.Exists(LGPMasters & zCtrlFile) = True Then
                ' Reached when the control file cannot be read, the status is neither value, a
                ' verification fails, or only some working files exist. The expired state is
                ' stored, the files are rewritten through ResetTrialState, and the method returns
                ' False.
                ThisAddIn.ProductIsLicensed = False
                My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), 0)
                My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23682), 1)
                RemainingUses = 0
                My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), RemainingUses)
                ResetTrialState()
                ThisAddIn.ProductIsLicensed = False
                MessageBox.Show(Localization.ResourceStrings.ActivationError0(), ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Catch ex As Exception
                ' Any exception in the Try shows its message and returns False. Registry and file
                ' changes made before the failing step stay as they are.
                MessageBox.Show(ex.Message, ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Convert a word document to file format with no macros
        ''' </summary>
        ''' <param name="oDocument">Word.Document to convert to file format with no macros</param>
        ''' <returns>Boolean: always False.</returns>
        Private Function ConvertDocument(ByRef oDocument As Microsoft.Office.Interop.Word.Document) As Boolean
            ' Errors from Convert are ignored. The function name is never assigned, so the result
            ' is the Boolean default.
            On Error Resume Next
            oDocument.Convert()
        End Function

        Private Function ReadControlFile() As Boolean
            Dim zCtrlKeys As String()
            ' This read runs before the Try. A missing or locked control file therefore raises to
            ' the caller rather than returning False.
            zCtrlKeys = File.ReadAllLines(ThisAddIn.LGPMasters & ThisAddIn.zCtrlFile)
            Dim zCtrlKey As String
            Dim zEncryptKey As String = GetEncryptionKey()
            Dim zCrypto As Simple3Des = New Simple3Des(zEncryptKey)
            Try
                ' A stored HKCU serial value takes priority. When it exists, all five fields come
                ' from HKCU and the control file's lines are ignored.
                If My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Prod, ResourceKeys.StringTable.GetString(24684), Nothing) = Nothing Then
                    For Each zCtrlKey In zCtrlKeys
                        ' Each line is matched by its tag, which is the first four characters
                        ' removed before decryption. Unmatched lines are skipped, and a repeated
                        ' tag overwrites the earlier value.
                        If zCtrlKey.StartsWith(ResourceKeys.StringTable.GetString(24692)) Then
                            encSerial = zCtrlKey.Remove(0, 4)
                            ThisAddIn.ProdSerial = zCrypto.DecryptData(encSerial)
                        ElseIf zCtrlKey.StartsWith(ResourceKeys.StringTable.GetString(24704)) Then
                            encStatus = zCtrlKey.Remove(0, 4)
                            ThisAddIn.ProdStatus = zCrypto.DecryptData(encStatus)
                        ElseIf zCtrlKey.StartsWith(ResourceKeys.StringTable.GetString(24716)) Then
                            encMachineAddr = zCtrlKey.Remove(0, 4)
                            ThisAddIn.MachineAddr = zCrypto.DecryptData(encMachineAddr)
                        ElseIf zCtrlKey.StartsWith(ResourceKeys.StringTable.GetString(24728)) Then
                            encActDate = zCtrlKey.Remove(0, 4)
                            ThisAddIn.ActDate = zCrypto.DecryptData(encActDate)
                        ElseIf zCtrlKey.StartsWith(ResourceKeys.StringTable.GetString(24740)) Then
                            encRegDate = zCtrlKey.Remove(0, 4)
                            ThisAddIn.RegDate = zCrypto.DecryptData(encRegDate)
                        End If
                    Next
                Else
                    ' Reads the five encrypted values from HKCU and decrypts each one with the
                    ' same key as the file path.
                    encSerial = My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Prod, ResourceKeys.StringTable.GetString(24684), Nothing)
                    encStatus = My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Prod, ResourceKeys.StringTable.GetString(24752), Nothing)
                    encMachineAddr = My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Prod, ResourceKeys.StringTable.GetString(24760), Nothing)
                    encActDate = My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Prod, ResourceKeys.StringTable.GetString(24768), Nothing)
                    encRegDate = My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Prod, ResourceKeys.StringTable.GetString(24776), Nothing)
                    ThisAddIn.ProdSerial = zCrypto.DecryptData(encSerial)
                    ThisAddIn.ProdStatus = zCrypto.DecryptData(encStatus)
                    ThisAddIn.MachineAddr = zCrypto.DecryptData(encMachineAddr)
                    ThisAddIn.ActDate = zCrypto.DecryptData(encActDate)
                    ThisAddIn.RegDate = zCrypto.DecryptData(encRegDate)
                End If
                zCrypto = Nothing
                zEncryptKey = Nothing
                ' An empty serial, or the placeholder that WriteLicenseFiles writes for trials,
                ' passes without a prefix check. Any other serial must match a stored prefix.
                If ThisAddIn.ProdSerial = Nothing Or ThisAddIn.ProdSerial = ResourceKeys.StringTable.GetString(24784) Then
                    Return True
                Else
                    If MatchesStoredKey(ThisAddIn.ProdSerial) = True Then Return True Else Return False
                End If
            Catch ex As Exception
                ' A decryption failure or a missing value makes the control data unreadable, and
                ' the method returns False.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Matches the product serial number against the stored key prefixes.
        ''' </summary>
        ''' <param name="xProdSnString">The working product license key.</param>
        ''' <returns>Boolean: True if the key prefix is validated, False if not.</returns>
        Public Function MatchesStoredKey(ByRef xProdSnString As String) As Boolean
            ' Loads seven SKU, prefix and key triples from HKLM. The first key is decrypted; the
            ' other six are used as stored. Prefixes are tested in the order 3, 4, 5, 6, 7, 2, 1
            ' and the first match wins. A key starting with both prefix3 and prefix1 is therefore
            ' treated as SKU 3.
            Dim isKeyOK As Boolean = False
            Dim zEncryptKey As String = GetEncryptionKey()
            Dim zCrypto As Simple3Des = New Simple3Des(zEncryptKey)
            Dim sku1 As String = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24802), Nothing))
            Dim prefix1 As String = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24812), Nothing))
            Dim pbKey1 As String = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24822), Nothing))
            Dim sku2 As String = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24832), Nothing))
            Dim prefix2 As String = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24842), Nothing))
            Dim pbKey2 As String = My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24852), Nothing)
            Dim sku3 As String = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24862), Nothing))
            Dim prefix3 As String = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24872), Nothing))
            Dim pbKey3 As String = My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24882), Nothing)
            Dim sku4 As String = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24892), Nothing))
            Dim prefix4 As String = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24902), Nothing))
            Dim pbKey4 As String = My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24912), Nothing)
            Dim sku5 As String = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24922), Nothing))
            Dim prefix5 As String = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24932), Nothing))
            Dim pbKey5 As String = My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24942), Nothing)
            Dim sku6 As String = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24952), Nothing))
            Dim prefix6 As String = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24962), Nothing))
            Dim pbKey6 As String = My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24972), Nothing)
            Dim sku7 As String = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24982), Nothing))
            Dim prefix7 As String = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24992), Nothing))
            Dim pbKey7 As String = My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(25002), Nothing)
            zEncryptKey = Nothing
            ' String.StartsWith returns True for an empty prefix, so an empty stored prefix
            ' matches every serial at its place in this order.
            If xProdSnString.StartsWith(prefix3) Then
                ThisAddIn.SKUid = sku3
                ThisAddIn.ValidKeyPrefix = prefix3
                ThisAddIn.PBKey = pbKey3
                isKeyOK = True
            ElseIf xProdSnString.StartsWith(prefix4) Then
                ThisAddIn.SKUid = sku4
                ThisAddIn.ValidKeyPrefix = prefix4
                ThisAddIn.PBKey = pbKey4
                isKeyOK = True
            ElseIf xProdSnString.StartsWith(prefix5) And wordApp.Version = ResourceKeys.StringTable.GetString(25012) Then
                ThisAddIn.SKUid = sku5
                ThisAddIn.ValidKeyPrefix = prefix5
                ThisAddIn.PBKey = pbKey5
                isKeyOK = True
            ElseIf xProdSnString.StartsWith(prefix6) And wordApp.Version = ResourceKeys.StringTable.GetString(25024) Then
                ThisAddIn.SKUid = sku6
                ThisAddIn.ValidKeyPrefix = prefix6
                ThisAddIn.PBKey = pbKey6
                isKeyOK = True
            ElseIf xProdSnString.StartsWith(prefix7) And wordApp.Version = ResourceKeys.StringTable.GetString(25036) Then
                ThisAddIn.SKUid = sku7
                ThisAddIn.ValidKeyPrefix = prefix7
                ThisAddIn.PBKey = pbKey7
                isKeyOK = True
            ElseIf xProdSnString.StartsWith(prefix2) And wordApp.Version = ResourceKeys.StringTable.GetString(25048) Then
                ThisAddIn.SKUid = sku2
                ThisAddIn.ValidKeyPrefix = prefix2
                ThisAddIn.PBKey = pbKey2
                ' Only prefix 2 sets PerpetualLicense, which ValidateSerialKey uses to choose its
                ' mismatch message.
                ThisAddIn.PerpetualLicense = True
                isKeyOK = True
            ElseIf xProdSnString.StartsWith(prefix1) Then
                ThisAddIn.SKUid = sku1
                ThisAddIn.ValidKeyPrefix = prefix1
                ThisAddIn.PBKey = pbKey1
                ' Prefix 1 marks the alternate key, and CheckLicense then keeps the product
                ' unlicensed.
                AlternateKeyInUse = True
                isKeyOK = True
            Else
                ' When nothing matches, SKUid, ValidKeyPrefix and PBKey keep their previous
                ' values.
                isKeyOK = False
            End If
            Return isKeyOK
        End Function

        Private Function VerifyRegisteredCopy() As Boolean
            Dim zActDate As String = Today.Date.ToString

            Try

                Dim k As Object
                ' Finds the template folder stored under zAPPsCF. Nothing compares equal to ""
                ' here, so a missing key and a missing value are handled alike. The fallback is
                ' Word's user templates path, then an environment path, and the result is saved so
                ' later calls read it directly.
                k = My.Computer.Registry.GetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25060), "")
                If k = "" Then
                    'create the registry entry
                    k = wordApp.Options.DefaultFilePath(Microsoft.Office.Interop.Word.WdDefaultFilePath.wdUserTemplatesPath)
                    If k = "" Then k = Environ(ResourceKeys.StringTable.GetString(25074)) & ResourceKeys.StringTable.GetString(25092)
                    My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25060), k)
                End If 'k = ""
                ' A changed add-in version copies the template into that folder again and records
                ' the new version. Before the helper runs, the first status value is preset to one
                ' of two resource values: 25138 when the versions differ, 25144 when they match.
                If My.Computer.Registry.GetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(23594), Nothing) <> My.Application.Info.Version.ToString Then
                    'version numbers do not match so we need to copy the file again
                    My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23604), 1)
                    My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), ResourceKeys.StringTable.GetString(25138))
                    MessageBox.Show(Localization.ResourceStrings.AltSolutionMsg2(), ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(23594), My.Application.Info.Version.ToString)
                    FileCopy(ThisAddIn.pfTemplates & ThisAddIn.LGProTemplate, k & ThisAddIn.LGProTemplate)
                Else
                    My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), ResourceKeys.StringTable.GetString(25144))
                End If
                ' The helper can rewrite the first status value. If it leaves the preset value
                ' unchanged, that value still matches one of the accepted results below.
                Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & ThisAddIn.CommonSubPath & ResourceKeys.StringTable.GetString(23614)).WaitForExit()
                Dim zSaveResult As String = My.Computer.Registry.GetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), Nothing)
                ' Results 25138 and 25144 record today's date in the Word preferences. Result
                ' 25150 changes nothing, and any other result fails the check.
                If zSaveResult = ResourceKeys.StringTable.GetString(25138) Then
                    My.Computer.Registry.SetValue(ThisAddIn.zAPPsWrdPref, ResourceKeys.StringTable.GetString(24616), zActDate)
                ElseIf zSaveResult = ResourceKeys.StringTable.GetString(25150) Then
                ElseIf zSaveResult = ResourceKeys.StringTable.GetString(25144) Then
                    My.Computer.Registry.SetValue(ThisAddIn.zAPPsWrdPref, ResourceKeys.StringTable.GetString(24616), zActDate)
                Else
                    Return False
                End If
                ' A comparison with Nothing is also True for an empty string, so an empty serial
                ' is rejected here too.
                If ThisAddIn.ProdSerial = Nothing Then
                    MessageBox.Show(Localization.ResourceStrings.InvalidSerial(), ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If 'ThisAddIn.ProdSerial = Nothing Then
                ' ValidKeyPrefix is set by MatchesStoredKey, which ReadControlFile calls for any
                ' non-placeholder serial before CheckLicense reaches this method.
                If Not ThisAddIn.ProdSerial.StartsWith(ThisAddIn.ValidKeyPrefix) Then
                    MessageBox.Show(Localization.ResourceStrings.InvalidSerial(), ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If 'Not ThisAddIn.ProdSerial.StartsWith(ThisAddIn.ValidKeyPrefix) Then
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message, ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
        End Function

        Private Function VerifyTrialCopy() As Boolean
            Dim zActDate As String = Date.Today.Date.ToString
            Try
                ' The trial check needs both working files; if either is missing it returns False
                ' without a message.
                If Not File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zActivated) Then
                    Return False
                End If 'Not File.Exists(LGPMasters & zActivated) Then
                If Not File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zCtrlFile) Then
                    Return False
                End If 'Not File.Exists(LGPMasters & zCtrlFile) Then
                ' The activated file's last-write time must equal ActDate exactly.
                ' WriteLicenseFiles sets both from the same activationDate, normally today at
                ' midnight, so an untouched file matches. A later write to the file changes its
                ' timestamp and fails the check.
                activationDate = File.GetLastWriteTime(ThisAddIn.LGPMasters & ThisAddIn.zActivated)
                If activationDate <> CDate(ThisAddIn.ActDate) Then Return False
                ' The difference from today to the activation date is taken in the resource
                ' interval unit, and 3 is added. Activation in the current unit gives 3, one unit
                ' back gives 2, two back gives 1, and three back gives 0, which is rejected. A
                ' future date such as +1 gives 4 and is rejected too.
                RemainingUses = CInt(DateDiff(ResourceKeys.StringTable.GetString(25156), Date.Today, activationDate) + 3)
                If RemainingUses < 1 Or RemainingUses > 3 Then
                    RemainingUses = 0
                    Return False
                End If
                ' Reads a numeric drive property through late-bound COM calls. The signature is
                ' the first four and the last four hex digits with a separator, so hex 1A2B3C4D
                ' gives 1A2B, then the separator, then 3C4D. A value shorter than four digits
                ' appears whole on both sides.
                WmiLocator = CreateObject(ResourceKeys.StringTable.GetString(25162), "")
                WmiDrive = CallByName(WmiLocator, ResourceKeys.StringTable.GetString(25218), CallType.Get, ThisAddIn.PrimaryDrive.ToString)
                DriveSignature = Left(Hex(CallByName(WmiDrive, ResourceKeys.StringTable.GetString(25234), CallType.Get)), 4) & ResourceKeys.StringTable.GetString(25262) & Right(Hex(CallByName(WmiDrive, ResourceKeys.StringTable.GetString(25234), CallType.Get)), 4)
                WmiLocator = Nothing : WmiDrive = Nothing
                ' The signature must equal the MachineAddr from the control file, so working files
                ' copied from another drive fail here with an activation error.
                If DriveSignature <> ThisAddIn.MachineAddr Then
                    MessageBox.Show(Localization.ResourceStrings.ActivationError0(), ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If 'DriveSignature <> ThisAddIn.MachineAddr Then

                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message, ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Writes the license files and the control file for the first time and stores the
        ''' encrypted product information in the registry.
        ''' </summary>
        ''' <returns>Boolean: True if the files were written, False if not.</returns>
        Public Function WriteLicenseFiles() As Boolean
            Try
                ' Starts by deleting the desktop staging copies and every working file in
                ' LGPMasters. File.Copy without overwrite throws when its target exists, so the
                ' copies below need these deletions first.
                If Not Directory.Exists(ThisAddIn.LGPMasters) Then Directory.CreateDirectory(ThisAddIn.LGPMasters)
                If File.Exists(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile) Then File.Delete(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile)
                If File.Exists(ThisAddIn.UserDeskTop & ThisAddIn.zActivated) Then File.Delete(ThisAddIn.UserDeskTop & ThisAddIn.zActivated)
                If File.Exists(ThisAddIn.UserDeskTop & ThisAddIn.zLicense) Then File.Delete(ThisAddIn.UserDeskTop & ThisAddIn.zLicense)
                If File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zCtrlFile) Then File.Delete(ThisAddIn.LGPMasters & ThisAddIn.zCtrlFile)
                If File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zLicense) Then File.Delete(ThisAddIn.LGPMasters & ThisAddIn.zLicense)
                If File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zWfile) Then File.Delete(ThisAddIn.LGPMasters & ThisAddIn.zWfile)
                If File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zActivated) Then File.Delete(ThisAddIn.LGPMasters & ThisAddIn.zActivated)
                If File.Exists(ThisAddIn.zPfMstr & ThisAddIn.zLicense) And File.Exists(ThisAddIn.zPfMstr & ThisAddIn.zWfile) = True Then
                    ' The master zWfile is staged on the desktop as the activated file, so its
                    ' timestamp can be set before it is moved into LGPMasters. zWfile itself is
                    ' not recreated there.
                    File.Copy(ThisAddIn.zPfMstr & ThisAddIn.zWfile, ThisAddIn.UserDeskTop & ThisAddIn.zActivated)
                    File.Copy(ThisAddIn.zPfMstr & ThisAddIn.zLicense, ThisAddIn.LGPMasters & ThisAddIn.zLicense)
                Else
                    MessageBox.Show(Localization.ResourceStrings.MasterFilesMissing(), ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If 'File.Exists(zPfMstr & zLicense) And File.Exists(zPfMstr & zWfile) = True Then
                Dim zEncryptKey As String = GetEncryptionKey()
                Dim zCrypto As Simple3Des = New Simple3Des(zEncryptKey)
                encSerial = ""
                ' Looks in the optional serial file for lines with the serial tag; the first three
                ' characters are removed before decryption. If several lines match, the last one
                ' wins.
                If File.Exists(ThisAddIn.zPfSerial & ThisAddIn.zCtrlSerial) Then
                    Dim zCtrlKey2 As String() = File.ReadAllLines(ThisAddIn.zPfSerial & ThisAddIn.zCtrlSerial)
                    For Each zCtrlKey As String In zCtrlKey2
                        If zCtrlKey.StartsWith(ResourceKeys.StringTable.GetString(24498)) Then
                            encSerial = zCtrlKey.Remove(0, 3)
                            ThisAddIn.ProdSerial = zCrypto.DecryptData(encSerial)
                        End If
                    Next
                End If
                ' ProdSerial is shared state, so a value left by an earlier ReadControlFile is
                ' handled like one read here. A real serial is queued for UpdateInstallation
                ' through serialFromFile and pendingSerial.
                If ThisAddIn.ProdSerial = Nothing Then
                    ThisAddIn.ProdSerial = ResourceKeys.StringTable.GetString(24784)
                ElseIf ThisAddIn.ProdSerial <> ResourceKeys.StringTable.GetString(24784) Then
                    serialFromFile = True
                    pendingSerial = ThisAddIn.ProdSerial
                End If
                WmiLocator = CreateObject(ResourceKeys.StringTable.GetString(25162), "")
                WmiDrive = CallByName(WmiLocator, ResourceKeys.StringTable.GetString(25218), CallType.Get, ThisAddIn.PrimaryDrive.ToString)
                DriveSignature = Left(Hex(CallByName(WmiDrive, ResourceKeys.StringTable.GetString(25234), CallType.Get)), 4) & ResourceKeys.StringTable.GetString(25262) & Right(Hex(CallByName(WmiDrive, ResourceKeys.StringTable.GetString(25234), CallType.Get)), 4)
                WmiLocator = Nothing : WmiDrive = Nothing
                ' Builds a trial record: placeholder serial, drive signature, ActDate from
                ' activationDate, a resource registration date and the trial status. ActDate is
                ' captured before the licensed branch below, so it keeps the earlier
                ' activationDate.
                ThisAddIn.ProdSerial = ResourceKeys.StringTable.GetString(24784)
                ThisAddIn.MachineAddr = DriveSignature
                ThisAddIn.ActDate = CStr(activationDate)
                ThisAddIn.RegDate = ResourceKeys.StringTable.GetString(25268)
                ThisAddIn.ProdStatus = ResourceKeys.StringTable.GetString(24672)
                ' A licensed product overwrites the trial record with ProductKey, today's
                ' registration date and the registered status that CheckLicense tests for.
                If ThisAddIn.ProductIsLicensed = True Then
                    activationDate = Date.Today
                    ThisAddIn.ProdSerial = ProductKey
                    ThisAddIn.RegDate = CStr(activationDate)
                    ThisAddIn.ProdStatus = ResourceKeys.StringTable.GetString(24628)
                End If 'ThisAddIn.ProductIsLicensed = True 
                ' Preference values are read before ResetPreferenceFlags overwrites them. Licensed
                ' products get back only those that previously held 24538.
                Dim wordPref As String = My.Computer.Registry.GetValue(ThisAddIn.zAPPsWrdPref, ResourceKeys.StringTable.GetString(24518), Nothing)
                Dim pptPref As String = My.Computer.Registry.GetValue(ThisAddIn.zAPPsPPTPref, ResourceKeys.StringTable.GetString(24518), Nothing)
                Dim xlsPref As String = My.Computer.Registry.GetValue(ThisAddIn.zAPPsXLSPref, ResourceKeys.StringTable.GetString(24518), Nothing)
                ResetPreferenceFlags()
                If ThisAddIn.ProductIsLicensed = True Then
                    If wordPref = ResourceKeys.StringTable.GetString(24538) Then My.Computer.Registry.SetValue(ThisAddIn.zAPPsWrdPref, ResourceKeys.StringTable.GetString(24518), ResourceKeys.StringTable.GetString(24538))
                    If pptPref = ResourceKeys.StringTable.GetString(24538) Then My.Computer.Registry.SetValue(ThisAddIn.zAPPsPPTPref, ResourceKeys.StringTable.GetString(24518), ResourceKeys.StringTable.GetString(24538))
                    If xlsPref = ResourceKeys.StringTable.GetString(24538) Then My.Computer.Registry.SetValue(ThisAddIn.zAPPsXLSPref, ResourceKeys.StringTable.GetString(24518), ResourceKeys.StringTable.GetString(24538))
                    ' Licensed files get the fixed LicenseDate as their timestamp. Trial files get
                    ' activationDate, which VerifyTrialCopy later compares with ActDate.
                    File.SetLastWriteTime(ThisAddIn.UserDeskTop & ThisAddIn.zActivated, LicenseDate)
                Else
                    File.SetLastWriteTime(ThisAddIn.UserDeskTop & ThisAddIn.zActivated, activationDate)
                End If 'ThisAddIn.ProductIsLicensed = True
                ' The stamped file moves into LGPMasters and the desktop staging copy is removed.
                File.Copy(ThisAddIn.UserDeskTop & ThisAddIn.zActivated, ThisAddIn.LGPMasters & ThisAddIn.zActivated)
                File.Delete(ThisAddIn.UserDeskTop & ThisAddIn.zActivated)
                ' The five fields are encrypted into the module fields shared by the control file,
                ' the zAPPsCF copy and WriteMachineRegistry.
                encSerial = zCrypto.EncryptData(ThisAddIn.ProdSerial)
                encMachineAddr = zCrypto.EncryptData(ThisAddIn.MachineAddr)
                encActDate = zCrypto.EncryptData(ThisAddIn.ActDate)
                encRegDate = zCrypto.EncryptData(ThisAddIn.RegDate)
                encStatus = zCrypto.EncryptData(ThisAddIn.ProdStatus)
                zCrypto = Nothing : zEncryptKey = Nothing
                If File.Exists(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile) = False Then
                    Dim zStr As String = Nothing
                    zStr = ThisAddIn.Ctrl01_PD & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl02_SN & encSerial & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl03_AT & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl04_PB & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl05_CR & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl06_ST & encStatus & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl07_OS & encMachineAddr & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl08_WD & encActDate & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl09_PP & encRegDate & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl10_XL & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl11_OL & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                End If 'File.Exists(UserDeskTop & zCtrlFile) = False Then
                File.Copy(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, ThisAddIn.LGPMasters & ThisAddIn.zCtrlFile)
                File.Delete(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile)
                ' The same values are kept under zAPPsCF. RefreshLicenseFiles(False) rebuilds the
                ' working files from this copy.
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25282), ThisAddIn.Ctrl01_PD)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(24498), encSerial)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25292), ThisAddIn.Ctrl03_AT)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25302), ThisAddIn.Ctrl04_PB)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25312), ThisAddIn.Ctrl05_CR)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25322), encStatus)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25332), encMachineAddr)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25342), encActDate)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25352), encRegDate)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25362), ThisAddIn.Ctrl10_XL)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25372), ThisAddIn.Ctrl11_OL)
                FilesWritten = True
                ' Only licensed products also get the HKLM copy that CheckLicense prefers for
                ' recovery. Its Boolean result is not checked.
                If ThisAddIn.ProductIsLicensed = True Then WriteMachineRegistry()
                Return True
            Catch exc As Exception
                ' Only the desktop staging files are cleaned up on failure. Files already deleted
                ' from, or copied into, LGPMasters stay as they are.
                MessageBox.Show(Localization.ResourceStrings.WriteLicenseError() & ResourceKeys.StringTable.GetString(23938) & exc.Message, ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Error)
                If File.Exists(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile) Then File.Delete(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile)
                If File.Exists(ThisAddIn.UserDeskTop & ThisAddIn.zActivated) Then File.Delete(ThisAddIn.UserDeskTop & ThisAddIn.zActivated)
                If File.Exists(ThisAddIn.UserDeskTop & ThisAddIn.zLicense) Then File.Delete(ThisAddIn.UserDeskTop & ThisAddIn.zLicense)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Writes the encrypted product values to the local machine registry.
        ''' </summary>
        ''' <returns>Boolean: True if the registry was updated, False if not.</returns>
        Private Function WriteMachineRegistry() As Boolean
            ' Any failure jumps to errHandler1, which returns False. Values already written stay
            ' in the registry.
            On Error GoTo errHandler1
            Dim hklm_cf_RP = New RegistryPermission(RegistryPermissionAccess.Read, ThisAddIn.HKEY_LM_CF_Path)
            ' Demand throws when the permission is not granted, which jumps to the handler before
            ' any value is written.
            hklm_cf_RP.Demand()
            ' The serial value written here is the one CheckLicense tests to choose the HKLM copy
            ' for recovery.
            My.Computer.Registry.SetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24488), encSerial)
            My.Computer.Registry.SetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(25382), encStatus)
            My.Computer.Registry.SetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(25392), encMachineAddr)
            My.Computer.Registry.SetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(25402), encActDate)
            My.Computer.Registry.SetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(25412), encRegDate)
            Return True
errHandler1:
            Err.Clear()
            Return False
        End Function

        ''' <summary>
        ''' Replace the working control file.
        ''' </summary>
        ''' <param name="zRedirect">Boolean: True to read the stored values from the local machine registry, False to read them from the current user registry.</param>
        ''' <returns>Boolean: True if the control file was successfully written, False if not.</returns>
        Public Function RefreshLicenseFiles(ByVal zRedirect As Boolean) As Boolean
            Try
                ' Clears and stages files exactly as WriteLicenseFiles does, but restores stored
                ' values instead of building new ones.
                If Not Directory.Exists(ThisAddIn.LGPMasters) Then Directory.CreateDirectory(ThisAddIn.LGPMasters)
                If File.Exists(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile) Then File.Delete(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile)
                If File.Exists(ThisAddIn.UserDeskTop & ThisAddIn.zActivated) Then File.Delete(ThisAddIn.UserDeskTop & ThisAddIn.zActivated)
                If File.Exists(ThisAddIn.UserDeskTop & ThisAddIn.zLicense) Then File.Delete(ThisAddIn.UserDeskTop & ThisAddIn.zLicense)
                If File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zCtrlFile) Then File.Delete(ThisAddIn.LGPMasters & ThisAddIn.zCtrlFile)
                If File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zLicense) Then File.Delete(ThisAddIn.LGPMasters & ThisAddIn.zLicense)
                If File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zWfile) Then File.Delete(ThisAddIn.LGPMasters & ThisAddIn.zWfile)
                If File.Exists(ThisAddIn.LGPMasters & ThisAddIn.zActivated) Then File.Delete(ThisAddIn.LGPMasters & ThisAddIn.zActivated)
                If File.Exists(ThisAddIn.zPfMstr & ThisAddIn.zLicense) And File.Exists(ThisAddIn.zPfMstr & ThisAddIn.zWfile) = True Then
                    File.Copy(ThisAddIn.zPfMstr & ThisAddIn.zWfile, ThisAddIn.UserDeskTop & ThisAddIn.zActivated)
                    File.Copy(ThisAddIn.zPfMstr & ThisAddIn.zLicense, ThisAddIn.LGPMasters & ThisAddIn.zLicense)
                Else
                    MessageBox.Show(Localization.ResourceStrings.MasterFilesMissing(), ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If 'File.Exists(zPfMstr & zLicense) And File.Exists(zPfMstr & zWfile) = True Then
                Dim zEncryptKey As String = GetEncryptionKey()
                Dim zCrypto As Simple3Des = New Simple3Des(zEncryptKey)
                ' zRedirect picks the source: True reads HKLM, False reads the zAPPsCF copy. The
                ' same choice applies to the encrypted values read further down.
                If zRedirect = True Then
                    ThisAddIn.ProdStatus = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(25382), Nothing))
                Else
                    ThisAddIn.ProdStatus = zCrypto.DecryptData(My.Computer.Registry.GetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25322), Nothing))
                End If 'zRedirect = True Then
                ' A stored registered status sets the product licensed. Any other status leaves
                ' ProductIsLicensed as it was, because nothing here clears it.
                If ThisAddIn.ProdStatus = ResourceKeys.StringTable.GetString(24628) Then ThisAddIn.ProductIsLicensed = True
                ' The preferences are handled as in WriteLicenseFiles: saved, reset, then restored
                ' only for a licensed product.
                Dim wordPref As String = My.Computer.Registry.GetValue(ThisAddIn.zAPPsWrdPref, ResourceKeys.StringTable.GetString(24518), Nothing)
                Dim pptPref As String = My.Computer.Registry.GetValue(ThisAddIn.zAPPsPPTPref, ResourceKeys.StringTable.GetString(24518), Nothing)
                Dim xlsPref As String = My.Computer.Registry.GetValue(ThisAddIn.zAPPsXLSPref, ResourceKeys.StringTable.GetString(24518), Nothing)
                ResetPreferenceFlags()
                If ThisAddIn.ProductIsLicensed = True Then
                    If wordPref = ResourceKeys.StringTable.GetString(24538) Then My.Computer.Registry.SetValue(ThisAddIn.zAPPsWrdPref, ResourceKeys.StringTable.GetString(24518), ResourceKeys.StringTable.GetString(24538))
                    If pptPref = ResourceKeys.StringTable.GetString(24538) Then My.Computer.Registry.SetValue(ThisAddIn.zAPPsPPTPref, ResourceKeys.StringTable.GetString(24518), ResourceKeys.StringTable.GetString(24538))
                    If xlsPref = ResourceKeys.StringTable.GetString(24538) Then My.Computer.Registry.SetValue(ThisAddIn.zAPPsXLSPref, ResourceKeys.StringTable.GetString(24518), ResourceKeys.StringTable.GetString(24538))
                    ' Licensed files get LicenseDate. Trial files get activationDate, which
                    ' CheckLicense sets to today before calling this method.
                    File.SetLastWriteTime(ThisAddIn.UserDeskTop & ThisAddIn.zActivated, LicenseDate)
                Else
                    File.SetLastWriteTime(ThisAddIn.UserDeskTop & ThisAddIn.zActivated, activationDate)
                End If 'ThisAddIn.ProductIsLicensed = True
                File.Copy(ThisAddIn.UserDeskTop & ThisAddIn.zActivated, ThisAddIn.LGPMasters & ThisAddIn.zActivated)
                File.Delete(ThisAddIn.UserDeskTop & ThisAddIn.zActivated)
                ' The stored encrypted values are copied as they are, without decrypting or
                ' re-encrypting them.
                If zRedirect = True Then
                    encSerial = My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(24488), Nothing)
                    encMachineAddr = My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(25392), Nothing)
                    encActDate = My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(25402), Nothing)
                    encRegDate = My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(25412), Nothing)
                    encStatus = My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_CF_Path, ResourceKeys.StringTable.GetString(25382), Nothing)
                Else
                    encSerial = My.Computer.Registry.GetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(24498), Nothing)
                    encMachineAddr = My.Computer.Registry.GetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25332), Nothing)
                    encActDate = My.Computer.Registry.GetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25342), Nothing)
                    encRegDate = My.Computer.Registry.GetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25352), Nothing)
                    encStatus = My.Computer.Registry.GetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25322), Nothing)
                End If 'zRedirect = True Then
                zCrypto = Nothing
                zEncryptKey = Nothing
                ' Writes the same eleven-line layout as WriteLicenseFiles.
                If Not File.Exists(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile) Then
                    Dim zStr As String = Nothing
                    zStr = ThisAddIn.Ctrl01_PD & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl02_SN & encSerial & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl03_AT & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl04_PB & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl05_CR & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl06_ST & encStatus & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl07_OS & encMachineAddr & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl08_WD & encActDate & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl09_PP & encRegDate & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl10_XL & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                    zStr = ThisAddIn.Ctrl11_OL & Environment.NewLine
                    File.AppendAllText(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, zStr)
                End If 'Not File.Exists(UserDeskTop & zCtrlFile) Then
                File.Copy(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile, ThisAddIn.LGPMasters & ThisAddIn.zCtrlFile)
                File.Delete(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile)
                ' Rewrites the zAPPsCF copy as well, so a rebuild from HKLM also refreshes that
                ' copy.
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25282), ThisAddIn.Ctrl01_PD)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(24498), encSerial)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25292), ThisAddIn.Ctrl03_AT)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25302), ThisAddIn.Ctrl04_PB)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25312), ThisAddIn.Ctrl05_CR)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25322), encStatus)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25332), encMachineAddr)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25342), encActDate)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25352), encRegDate)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25362), ThisAddIn.Ctrl10_XL)
                My.Computer.Registry.SetValue(ThisAddIn.zAPPsCF, ResourceKeys.StringTable.GetString(25372), ThisAddIn.Ctrl11_OL)
                ' A licensed status writes the same values back to HKLM.
                If ThisAddIn.ProductIsLicensed = True Then WriteMachineRegistry()
                Return True
            Catch exc As Exception
                MessageBox.Show(Localization.ResourceStrings.WriteLicenseError() & ResourceKeys.StringTable.GetString(23938) & exc.Message, ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Error)
                If File.Exists(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile) Then File.Delete(ThisAddIn.UserDeskTop & ThisAddIn.zCtrlFile)
                If File.Exists(ThisAddIn.UserDeskTop & ThisAddIn.zActivated) Then File.Delete(ThisAddIn.UserDeskTop & ThisAddIn.zActivated)
                If File.Exists(ThisAddIn.UserDeskTop & ThisAddIn.zLicense) Then File.Delete(ThisAddIn.UserDeskTop & ThisAddIn.zLicense)
                Return False
            End Try

        End Function

        Private Sub ResetPreferenceFlags()
            ' Each write runs even if an earlier one fails. All three applications get 24518 set
            ' to 25422 and 24548 set to 24562.
            On Error Resume Next
            My.Computer.Registry.SetValue(ThisAddIn.zAPPsWrdPref, ResourceKeys.StringTable.GetString(24518), ResourceKeys.StringTable.GetString(25422))
            My.Computer.Registry.SetValue(ThisAddIn.zAPPsWrdPref, ResourceKeys.StringTable.GetString(24548), ResourceKeys.StringTable.GetString(24562))
            My.Computer.Registry.SetValue(ThisAddIn.zAPPsPPTPref, ResourceKeys.StringTable.GetString(24518), ResourceKeys.StringTable.GetString(25422))
            My.Computer.Registry.SetValue(ThisAddIn.zAPPsPPTPref, ResourceKeys.StringTable.GetString(24548), ResourceKeys.StringTable.GetString(24562))
            My.Computer.Registry.SetValue(ThisAddIn.zAPPsXLSPref, ResourceKeys.StringTable.GetString(24518), ResourceKeys.StringTable.GetString(25422))
            My.Computer.Registry.SetValue(ThisAddIn.zAPPsXLSPref, ResourceKeys.StringTable.GetString(24548), ResourceKeys.StringTable.GetString(24562))
        End Sub

        ''' <summary>
        ''' Resets the product to an expired, unlicensed trial state and rewrites the license files.
        ''' </summary>
        Public Sub ResetTrialState()
            ' Errors are ignored, so a failure in WriteLicenseFiles or ReadControlFile does not
            ' stop the registry writes.
            On Error Resume Next
            ' Moves the activation date back 31 units of the same interval VerifyTrialCopy uses.
            ' That gives -31 + 3 = -28 remaining, outside the accepted 1 to 3, so the rewritten
            ' trial always checks as expired.
            Dim zActDayCount As Date = DateAdd(ResourceKeys.StringTable.GetString(25156), -31, Date.Today)
            activationDate = zActDayCount
            ThisAddIn.ProductIsLicensed = False
            ' With ProductIsLicensed cleared, the files are written as a trial record stamped with
            ' the backdated date.
            WriteLicenseFiles()
            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), 0)
            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23682), 1)
            My.Computer.Registry.SetValue(ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23690), 0)
            ' Reloads ThisAddIn's serial, status, machine address and dates from the files just
            ' written, or from HKCU when a serial value is stored there.
            ReadControlFile()
        End Sub

        Private Function GetEncryptionKey() As String
            ' The key is decrypted in two stages. A fixed resource password decrypts the key
            ' stored in HKLM, and every other method builds its Simple3Des from that result. A
            ' missing or undecryptable stored value makes every license read fail.
            Dim zKeyCrypto As New Simple3Des(ResourceKeys.StringTable.GetString(25430))
            Dim zStoredKey As String = My.Computer.Registry.GetValue(ThisAddIn.HKEY_LM_Path, ResourceKeys.StringTable.GetString(25450), Nothing)
            Dim zKey As String = zKeyCrypto.DecryptData(zStoredKey)
            zStoredKey = Nothing
            Return zKey
        End Function

        Sub CreateEncryptedKeyFile()
            'Developer routine: encrypts a value with a chosen password and saves the result to a file.
            Dim zPlainText As String = InputBox(ResourceKeys.StringTable.GetString(25458), "", "")
            ' The password prompted for here becomes the Simple3Des key. The ciphertext is shown,
            ' then saved to a file under My Documents, replacing any earlier content.
            Dim zPassword As String = InputBox(ResourceKeys.StringTable.GetString(25504), "", "")
            Dim zCrypto As Simple3Des = New Simple3Des(zPassword)
            Dim zCipherText As String = zCrypto.EncryptData(zPlainText)
            MessageBox.Show(ResourceKeys.StringTable.GetString(25546) & zCipherText, ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The last argument, False, overwrites the file instead of appending to it.
            My.Computer.FileSystem.WriteAllText(My.Computer.FileSystem.SpecialDirectories.MyDocuments & ResourceKeys.StringTable.GetString(25590), zCipherText, False)

        End Sub

        Sub ReadEncryptedKeyFile()
            'Developer routine: decrypts the saved value with a chosen password.
            Dim zCipherText As String = My.Computer.FileSystem.ReadAllText(My.Computer.FileSystem.SpecialDirectories.MyDocuments & ResourceKeys.StringTable.GetString(25590))
            Dim zPassword As String = InputBox(ResourceKeys.StringTable.GetString(25504), "", "")
            Dim zCrypto As Simple3Des = New Simple3Des(zPassword)
            Try
                Dim zOutput As String = zCrypto.DecryptData(zCipherText)
                MessageBox.Show(ResourceKeys.StringTable.GetString(25624) & zOutput, ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Catch ex2 As System.Security.Cryptography.CryptographicException
                MessageBox.Show(ResourceKeys.StringTable.GetString(25666), ThisAddIn.LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

        End Sub

        Sub DumpLogFile()
            ' Creates the file with three header lines if it is missing. Each call then appends
            ' one line and writes the whole file to the console, so the output grows by one line
            ' per call.
            Dim zPath As String = ResourceKeys.StringTable.GetString(25770)

            If Not File.Exists(zPath) Then
                Dim zLines() As String = {
                    ResourceKeys.StringTable.GetString(25810),
                    ResourceKeys.StringTable.GetString(25824),
                    ResourceKeys.StringTable.GetString(25834)
                }
                File.WriteAllLines(zPath, zLines)
            End If

            Dim zText As String = ResourceKeys.StringTable.GetString(25852) & Environment.NewLine
            File.AppendAllText(zPath, zText)

            Dim zReadText = File.ReadAllLines(zPath)
            For Each zLine As String In zReadText
                Console.WriteLine(zLine)
            Next
        End Sub

        Private Sub FormatErrorCode(zCode As Integer)
            Try
                ' Enum.GetName returns Nothing for a value not defined in StatusCode, which
                ' formats as an empty name. The Catch falls back to the bare number.
                statusMessage = String.Format(ResourceKeys.StringTable.GetString(25892), zCode, [Enum].GetName(GetType(StatusCode), zCode))
            Catch ex As Exception
                statusMessage = zCode.ToString()
            End Try
        End Sub

        Private Sub FormatDayCount(zDays As Integer)
            ' Counts zDays from a fixed base date in the code, using the same format string as
            ' FormatErrorCode. Zero gives the base date itself, and negative values count
            ' backwards.
            statusMessage = String.Format(ResourceKeys.StringTable.GetString(25892), zDays, New DateTime(2000, 1, 1).AddDays(zDays).ToShortDateString())
        End Sub

        Private Function AppendField(zSb As StringBuilder, zName As String, zValue As String) As StringBuilder
            ' Null or empty values are skipped entirely. The same builder is returned, so calls
            ' can be chained.
            If Not String.IsNullOrEmpty(zValue) Then
                zSb.AppendFormat(ResourceKeys.StringTable.GetString(25914), zName, zValue)
            End If
            Return zSb
        End Function

    End Module

End Namespace
