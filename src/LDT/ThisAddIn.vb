Option Strict Off
Option Explicit On

Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.IO
Imports System.Security.Permissions
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Localization

Namespace LDT
<Microsoft.VisualStudio.Tools.Applications.Runtime.StartupObject(0), _
 System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Partial Public NotInheritable Class ThisAddIn
    Inherits Microsoft.Office.Tools.AddInBase

    ''' <summary>
    ''' Publisher, ProductName and ProductVersion feed the registry and folder paths declared below.
    ''' Shared initializers run once, in declaration order, so every derived path must be declared
    ''' after the values it uses. Changing Publisher later does not rebuild those paths.
    ''' </summary>
    Public Shared Publisher As String = "Security"
    Public Shared ProductName As String = "LDT"
    Public Shared ProductVersion As String = "1.0"
    Public Shared PriorVersion As String = "0.9"
    Public Shared LGPVersion As String = ProductName
    Public Shared zCtrlSerial As String = ""
    Public Shared LGProTemplate As String = "\LDT.dotm"
    Public Shared StartLDT As Boolean = False
    ''' <summary>
    ''' Machine-wide root, built once at type initialization:
    ''' "HKEY_LOCAL_MACHINE\SOFTWARE\Security". LoadVariables extends it into HKEY_LM_Path and
    ''' HKEY_LM_CF_Path.
    ''' </summary>
    Public Shared HKEY_LM As String = "HKEY_LOCAL_MACHINE\SOFTWARE\" & Publisher
    Public Shared HKEY_CU As String = "HKEY_CURRENT_USER\Software\" & Publisher
    ''' <summary>
    ''' Per-user, per-version key, for example "HKEY_CURRENT_USER\Software\Security\LDT\1.0". Most
    ''' per-user values (RegVersion, RegDate, LastUsedApp, User, Prov Key) live here, so a new
    ''' ProductVersion starts with a fresh set.
    ''' </summary>
    Public Shared HKEY_CU_Path As String = HKEY_CU & "\" & ProductName & "\" & ProductVersion
    Public Shared HKEY_CU_Prod As String = HKEY_CU & "\" & ProductName
    Public Shared HKEY_CU_ProdReg As String = HKEY_CU & "" & ProductVersion
    ''' <summary>
    ''' Resolves to "...\Software\Security\LDT\1.0\ControlFreak". Startup and MasterFilesOk read and
    ''' write the "Version" and "LGPTemplatePath" values here to detect a first run or an upgrade.
    ''' </summary>
    Public Shared zAPPsCF As String = HKEY_CU_Path & "\ControlFreak"
    ''' <summary>
    ''' These three preference keys are assigned again in LoadVariables from the same HKEY_CU_Path.
    ''' AccessPrivilegeOK demands read access on the Word one.
    ''' </summary>
    Public Shared zAPPsWrdPref As String = HKEY_CU_Path & "\WordAppPrefs"
    Public Shared zAPPsPPTPref As String = HKEY_CU_Path & "\PptAppPrefs"
    Public Shared zAPPsXLSPref As String = HKEY_CU_Path & "\XlsAppPrefs"
    Public Shared HKEY_CU_Office As String = ""
    Public Shared HKEY_CU_PPT As String = ""
    Public Shared ControlFreak As String = ""
    Public Shared zCtrlFile As String = "\LDT.ctl"
    Public Shared gPrefFile As String = ""
    Public Shared zWfile As String = "\LDT.wrk"
    Public Shared ProEditorFile As String = ""
    ''' <summary>
    ''' Shared handle to the host Word application. Startup sets it before calling LoadVariables,
    ''' because LoadVariables reads Word's Options and FileDialog through it.
    ''' </summary>
    Public Shared wApp As Word.Application
    Public Shared AllUserLib As String = Nothing
    Public Shared CommonSubPath As String = Nothing
    Public Shared GCL As String = Nothing
    Public Shared HKEY_LM_Path As String = Nothing
    Public Shared HKEY_LM_CF_Path As String = Nothing
    Public Shared LocalRegistry As String = Nothing
    Public Shared MasterRegistry As String = Nothing
    Public Shared OfficeAppNumber As String = Nothing
    Public Shared OfficeName As String = Nothing
    Public Shared OfficeVersion As String = Nothing
    Public Shared PrdPref As String = Nothing
    Public Shared ProductFullName As String = Nothing
    Public Shared ProductType As String = Nothing
    Public Shared UserDeskTop As String = Nothing
    Public Shared VersionNumber As String = Nothing
    Public Shared zActivated As String = Nothing
    Public Shared zLicense As String = Nothing
    Public Shared zPfCntrl As String = Nothing
    Public Shared zPfMstr As String = Nothing
    Public Shared AppData As String = Nothing
    Public Shared georgeMasters As String = Nothing
    Public Shared georgeTemplate As String = Nothing
    Public Shared RegularVersion As Integer = 3
    Public Shared ValidKeyPrefix As String = Nothing
    Public Shared SKUid As String = Nothing
    Public Shared PBKey As String = Nothing
    Public Shared PreviewId As String = Nothing
    Public Shared LayoutId As String = Nothing
    Public Shared PrimaryDrive As String = Nothing
    Public Shared initErrReturn As Integer = 0
    Public Shared zAPPsBack As Boolean = False
    Public Shared zAPPsBlvl As String = Nothing
    Public Shared Ctrl01_PD As String = Nothing
    Public Shared Ctrl02_SN As String = Nothing
    Public Shared Ctrl03_AT As String = Nothing
    Public Shared Ctrl04_PB As String = Nothing
    Public Shared Ctrl05_CR As String = Nothing
    Public Shared Ctrl06_ST As String = Nothing
    Public Shared Ctrl07_OS As String = Nothing
    Public Shared Ctrl08_WD As String = Nothing
    Public Shared Ctrl09_PP As String = Nothing
    Public Shared Ctrl10_XL As String = Nothing
    Public Shared Ctrl11_OL As String = Nothing
    Public Shared ProdSerial As String = Nothing
    Public Shared MachineAddr As String = Nothing
    Public Shared ProdStatus As String = Nothing
    Public Shared ActDate As String = Nothing
    Public Shared RegDate As String = Nothing
    Public Shared RejectedTerms As Boolean = False
    Public Shared ClkedSaveAs As Boolean = False
    Public Shared ClkedSave As Boolean = False
    Public Shared ClkedNbrList As Boolean = False
    ''' <summary>
    ''' Read once when the type initializes, so a later change to the user's Documents folder is not
    ''' picked up here.
    ''' </summary>
    Public Shared MyDocs As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
    Public Shared georgeDirectory As String = MyDocs & ""
    Public Shared zWorkDoc As String = ""
    Public Shared strCurFor As String
    Public Shared sFile As String = ""
    ''' <summary>
    ''' Set by LoadVariables from the chosen document folder. MasterFilesOk depends on all three, so
    ''' LoadVariables must run before it.
    ''' </summary>
    Public Shared LGPMasters, LGPTemplate, PriorLGPMasters As String
    Public Shared PerpetualLicense As Boolean
    Public Shared ProductIsLicensed As Boolean
    ''' <summary>
    ''' Program-files folder that holds the shipped template. LoadVariables fills it, and Startup
    ''' copies LGProTemplate from it into userTemplates.
    ''' </summary>
    Public Shared pfTemplates As String
    Public Shared zPfSerial As String = Nothing
    Public Shared pfMstBase As String = Nothing
    Public Shared pfMstUser As String = Nothing
    Public Shared pfMstWork As String = Nothing
    Public Shared pfLibrarian As String = Nothing
    Public Shared pfSupport As String = Nothing
    Public Shared pfMstDefault As String = Nothing
    ''' <summary>
    ''' Set by Startup from the registry, from Word, or from the Windows Templates folder. It is
    ''' forced to end with a backslash so that LGProTemplate, which starts with one, is appended as
    ''' a file name.
    ''' </summary>
    Public Shared userTemplates As String
    ''' <summary>
    ''' Carries a trailing backslash and is appended directly to folder paths such as zPfMstr and
    ''' LGPMasters. LoadVariables recomputes it from the same resource call.
    ''' </summary>
    Public Shared LGPDefault As String = ResourceStrings.LGPDefaultDirectory() & "\"
    Public Shared LGPWorking As String = "\Working"
    Public Shared uPreflogoFile As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\" & Publisher & "\" & ProductName & "\" & ProductVersion & ""
    Public Shared uPrefCopyright As String = ""
    Public Shared uPrefSlideSize As String = ""
    Public Shared uPrefSlideFrame As String = ""
    Public Shared uPrefRevDate As String = ""
    Public Shared uPrefSaveFile As String = Nothing
    Public Shared uPrefUpdates As String = ""
    Public Shared uPrefCol2Hding As String = Nothing
    Public Shared uPrefCol3Hding As String = Nothing
    Public Shared uPrefCollectionFile As String = Nothing
    ''' <summary>
    ''' At type initialization uPrefCol2Hding and uPrefCol3Hding are still Nothing, and
    ''' concatenating Nothing yields an empty string. So these two start out empty, and nothing
    ''' shown here rebuilds them.
    ''' </summary>
    Public Shared uCtrl09_C2 As String = "" & uPrefCol2Hding
    Public Shared uCtrl10_C3 As String = "" & uPrefCol3Hding
    ''' <summary>
    ''' Starts with only the literal prefix, because uPrefCollectionFile is Nothing here.
    ''' LoadVariables rebuilds it after assigning uPrefCollectionFile.
    ''' </summary>
    Public Shared uCtrl11_CL As String = "Mastes\" & uPrefCollectionFile
    Public Shared LGPUserInterface As String = Nothing
    Public Shared FileType As String = Nothing
    Public Shared FileFullName As String = Nothing
    Public Shared ZappsStylesLoaded As Boolean = False
    Public Shared existingPPT As String = Nothing

    ''' <summary>
    ''' Instance fields rather than Shared ones, so they belong to the add-in object that Initialize
    ''' registers. LoadVariables sets each to a backslash-terminated subfolder of LGPMasters.
    ''' </summary>
    Public AchieveKnowledge, AchieveComprehension, AchieveApplication, AchieveAnalysis, _
AchieveSynthesis, AchieveEvaluation, ActionVerbs, InstructionActivities As String

    ''' <summary>
    ''' Created by InitializeControls, opened and closed for initialization by BeginInitialization
    ''' and EndInitialization, and disposed in OnShutdown.
    ''' </summary>
    Friend WithEvents CustomTaskPanes As Microsoft.Office.Tools.CustomTaskPaneCollection
    Friend WithEvents VstoSmartTags As Microsoft.Office.Tools.SmartTagCollection
    <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Friend WithEvents Application As Microsoft.Office.Interop.Word.Application

    ''' <summary>
    ''' Startup runs in a fixed order: capture Word, derive all paths (LoadVariables), settle the
    ''' user template folder, and make sure the Masters tree is valid. It then records a first-run
    ''' or upgraded version while copying the template and shortcuts, and finally checks the
    ''' license. Any exception from these steps is shown in a message box and ends the handler.
    ''' </summary>
    Private Sub ThisAddIn_Startup() Handles Me.Startup
        Try
            '=====================================================================================================
            '       INITIALIZE WORD APP
            '       These routines get a couple of Word's other App settings and save it to memory
            '=====================================================================================================
            wApp = AddInHost.AddInHost.ThisAddIn.Application
            ' Must come first: it fills pfTemplates, LGPMasters, PriorLGPMasters and zPfMstr,
            ' which every later step uses. LoadVariables catches its own errors, so Startup
            ' carries on even when some of those fields were left unset.
            LoadVariables()
            '===========================================================================================
            '   Set up User Templates path
            'The user template path may be message or deleted, we make sure its back in place
            '===========================================================================================
            ' Check that there's a registry entry for UserTemplate
            If My.Computer.Registry.GetValue(zAPPsCF, "LGPTemplatePath", "") = Nothing Then
                ' Word's own user-templates path is preferred. Only the Windows Templates fallback
                ' below is written back to the registry.
                userTemplates = wApp.Options.DefaultFilePath(WdDefaultFilePath.wdUserTemplatesPath)
                If userTemplates = "" Then
                    userTemplates = System.Environment.GetFolderPath(Environment.SpecialFolder.Templates)
                    If userTemplates <> Nothing Then
                        My.Computer.Registry.SetValue(zAPPsCF, "LGPTemplatePath", userTemplates)
                    End If
                End If
            Else
                ' A stored path wins over Word's setting, so a path saved on an earlier run stays
                ' in use even if Word's option changes.
                userTemplates = My.Computer.Registry.GetValue(zAPPsCF, "LGPTemplatePath", "")
            End If
            ' Make sure the User Template path string ends with a back slash
            If Not userTemplates.EndsWith("\") Then userTemplates = (userTemplates & "\")
            ' Check the validity of the Publisher files
            If Not AddInHost.AddInHost.ThisAddIn.MasterFilesOk Then Exit Sub

            '==============================================
            '   Check that upates are current or Set them
            '==============================================
            uPrefUpdates = My.Computer.Registry.GetValue(HKEY_CU_Path, "RegVersion", Nothing)
            ' A missing or empty RegVersion is normalized to an empty string value, so later reads
            ' find the value present.
            If uPrefUpdates = Nothing Then
                uPrefUpdates = ""
                My.Computer.Registry.SetValue(HKEY_CU_Path, "RegVersion", uPrefUpdates)
            End If
            '=======================================================================================================
            ' Add the template to the User's template directory
            '=======================================================================================================
            Dim WshShell As New IWshRuntimeLibrary.WshShell
            Dim strLoc1 As String
            Dim oShortcut As IWshRuntimeLibrary.IWshShortcut
            ' A missing "Version" marks a first run for this user. The current assembly version is
            ' recorded before the copy, so the upgrade test below compares equal in the same run
            ' and does not copy the template a second time.
            If My.Computer.Registry.GetValue(zAPPsCF, "Version", "") = Nothing Then
                'version not registered'
                My.Computer.Registry.SetValue(zAPPsCF, "Version", My.Application.Info.Version.ToString)
                ' Copies the shipped template from program files into the user's template folder,
                ' for example "<Templates>\LDT.dotm".
                FileCopy(pfTemplates & LGProTemplate, userTemplates & LGProTemplate)
                My.Computer.Registry.SetValue(HKEY_CU_Path, "LGPTemplatePath", userTemplates)
                My.Computer.Registry.SetValue(HKEY_CU_Path, "RegDate", "")
                strLoc1 = System.Environment.GetFolderPath(Environment.SpecialFolder.StartMenu)
                ' CreateShortcut only builds a shortcut object for "<StartMenu>\LDT.lnk". Nothing
                ' is written to disk until Save is called.
                oShortcut = WshShell.CreateShortcut(System.IO.Path.Combine(strLoc1, ProductName) & ".lnk")
                oShortcut.TargetPath = userTemplates & LGProTemplate
                oShortcut.WorkingDirectory = userTemplates
                oShortcut.Description = ProductName
                oShortcut.Save()
                If MsgBox("A shortcut to the " & ProductName & " template has been added to the start menu.  Do you" & vbCrLf & _
                     "also want to add the shortcut to the desktop?", MsgBoxStyle.YesNo, LGPVersion) = MsgBoxResult.Yes Then
                    strLoc1 = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                    oShortcut = WshShell.CreateShortcut(System.IO.Path.Combine(strLoc1, ProductName) & ".lnk")
                    oShortcut.TargetPath = userTemplates & LGProTemplate
                    oShortcut.WorkingDirectory = userTemplates
                    oShortcut.Description = ProductName
                    oShortcut.IconLocation = zPfMstr & ""
                    oShortcut.Save()
                End If
            End If
            ' Runs when the stored version differs from the running assembly version.
            ' MasterFilesOk has already compared against the old stored value, so it must run
            ' before this line rewrites it.
            If Not My.Computer.Registry.GetValue(zAPPsCF, "Version", "") = My.Application.Info.Version.ToString Then
                'version changed'
                'Save the updated version number to the registry
                My.Computer.Registry.SetValue(zAPPsCF, "Version", My.Application.Info.Version.ToString)
                ' Clearing RegDate on every version change puts the value back to the same state
                ' as a first run.
                My.Computer.Registry.SetValue(HKEY_CU_Path, "RegDate", "")
                'Copy the new verseion template to the User's template folder
                FileCopy(pfTemplates & LGProTemplate, userTemplates & LGProTemplate)
                'Change the start-menu shortcut to the new template
                strLoc1 = System.Environment.GetFolderPath(Environment.SpecialFolder.StartMenu)
                ' Re-saving the Start menu link points it at the freshly copied template, whether
                ' or not the link already existed.
                oShortcut = WshShell.CreateShortcut(System.IO.Path.Combine(strLoc1, ProductName) & ".lnk")
                oShortcut.TargetPath = userTemplates & LGProTemplate
                oShortcut.WorkingDirectory = userTemplates
                oShortcut.Description = ProductName
                oShortcut.Save()
                'Change the desktop shortcut to the new template
                strLoc1 = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                oShortcut = WshShell.CreateShortcut(System.IO.Path.Combine(strLoc1, ProductName) & ".lnk")
                ' When a desktop link already exists it is neither prompted for nor re-saved. The
                ' prompt appears only when no desktop link is present.
                If Not System.IO.File.Exists(oShortcut.FullName) Then
                    'ask if a desktop shortcut should be created'
                    If MsgBox("A shortcut to the " & ProductName & " template has been added to the start menu.  Do you" & vbCrLf & _
                         "also want to add the shortcut to the desktop?", MsgBoxStyle.YesNo, LGPVersion) = MsgBoxResult.Yes Then
                        oShortcut.TargetPath = userTemplates & LGProTemplate
                        oShortcut.WorkingDirectory = userTemplates
                        oShortcut.Description = ProductName
                        oShortcut.IconLocation = zPfMstr & ""
                        oShortcut.Save()
                    End If
                End If
            End If
            ' Reached only when every earlier step completed without an exception and
            ' MasterFilesOk returned True.
            Licensing.LicenseChecker.CheckLicense()
            Exit Sub
            '============================================================================================================
        Catch ex As Exception
            ' Any failure in Startup surfaces only as this message box, and the add-in keeps
            ' loading in whatever state the steps reached.
            MsgBox(ex.Message, MsgBoxStyle.OkCancel, LGPVersion)
        End Try
    End Sub

    Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown
    End Sub

    ''' <summary>
    ''' LoadVariables derives nearly every shared path and registry location from the product
    ''' constants, the registry and Word's options. It asks the user for a document folder when none
    ''' is stored, and fills the control fields with values decrypted from the machine-wide key. One
    ''' Try block covers everything, so an exception skips all later assignments and leaves those
    ''' fields with their earlier values.
    ''' </summary>
    Sub LoadVariables()
        Try
            '================================================================================
            'App Preference Registry Path:
            'Paths are grouped by App preferences, thisDoc preferences, and last doc used.
            '================================================================================
            zAPPsWrdPref = HKEY_CU_Path & "\WordAppPrefs"
            ' Same values as the field initializers, recomputed from HKEY_CU_Path.
            zAPPsPPTPref = HKEY_CU_Path & "\PptAppPrefs"
            zAPPsXLSPref = HKEY_CU_Path & "\XlsAppPrefs"
            '------------------------------------------------------
            'If HKEY_CU \ Office \ Common \ userinfo does not exist
            'then register the user infor for microsoft office
            '------------------------------------------------------
            If My.Computer.Registry.CurrentUser.OpenSubKey("") Is Nothing Then
                My.Computer.Registry.CurrentUser.CreateSubKey("")
            End If
            '----------------------------------------------------
            'cerate the products's registry path'
            '----------------------------------------------------
            'Build Office Application number to remember correct product registration PIs
            OfficeAppNumber = "3"
            'Check the default registry for the most recently evaluated App
            Dim thisAppName As String
            ' Ensures the LastUsedApp value exists, writing an empty string when it is missing or
            ' empty.
            thisAppName = My.Computer.Registry.GetValue(HKEY_CU_Path, "LastUsedApp", Nothing)
            If thisAppName = Nothing Or thisAppName = "" Then
                My.Computer.Registry.SetValue(HKEY_CU_Path, "LastUsedApp", "")
            End If
            ' Check that Office HKEY entry is there -- The office key contains info such as it's version number which 
            ' we'll use this later to splinter any potential updates
            HKEY_LM_Path = HKEY_LM & "\Microsoft\Office\" & OfficeAppNumber & "\" & ProductName & "\" & ProductVersion

            ' GetValue returns Nothing when the machine key is absent, so any of these four may be
            ' Nothing.
            ProductFullName = My.Computer.Registry.GetValue(HKEY_LM_Path, "LinkID", Nothing)
            ProductType = My.Computer.Registry.GetValue(HKEY_LM_Path, "Type", Nothing)
            OfficeName = My.Computer.Registry.GetValue(HKEY_LM_Path, "OfficeName", Nothing)
            OfficeVersion = My.Computer.Registry.GetValue(HKEY_LM_Path, "OfficeVersion", Nothing)
            'The Common Files path is the path used under the C:\Program Files directory
            CommonSubPath = "\" & Publisher & "\" & ProductName & "\" & ProductVersion & "\"
            ' Depends on the LinkID value read above. If LinkID is missing, Nothing concatenates
            ' as empty and the path becomes "HKEY_LOCAL_MACHINE\SOFTWARE\Security\\ControlFreak".
            HKEY_LM_CF_Path = HKEY_LM & "\" & ProductFullName & "\ControlFreak"

            'Register the current user of this office product
            Dim tRegName As String
            tRegName = My.Computer.Registry.GetValue(HKEY_CU_Path, "User", Nothing)
            ' Or evaluates both sides. A Nothing value also compares unequal to "3", so the value
            ' is rewritten whenever it is missing or different.
            If tRegName Is Nothing Or tRegName <> OfficeAppNumber Then
                'save the office number
                My.Computer.Registry.SetValue(HKEY_CU_Path, "User", OfficeAppNumber)
            End If

            'Get the default local user path for Documents.  If none is save then use the current My Documents path.
            Dim strCurFor1 As String
            ' Word's configured Documents path, or My Documents when Word has none. It is only
            ' offered to the user as the suggested folder.
            strCurFor1 = wApp.Options.DefaultFilePath(WdDefaultFilePath.wdDocumentsPath)
            If strCurFor1 = Nothing Then strCurFor1 = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            '****************************************************************************************************
            '   LGPDirectory is the name of the folder that will contain all of the LGP files
            '   It is located in the User's local Document folder
            'Start by reading the registry to see if a directory is already established
            '****************************************************************************************************
            Dim strPath As String = My.Computer.Registry.GetValue(HKEY_CU, "LGPTemplatePath", Nothing)
            ' The loop ends only once strPath names an existing directory. Answering Yes takes the
            ' Word or My Documents folder. Answering No opens a folder picker, and cancelling it
            ' restarts the loop with strPath still Nothing, so the prompt shows again. A stored
            ' folder that no longer exists is cleared and prompted for again.
            Do
                If strPath = Nothing Then
                    If MsgBox(ResourceStrings.ResourceString23054() & vbCrLf & vbCrLf & strCurFor1 & vbCrLf & vbCrLf & ResourceStrings.ResourceString22986(), _
                              vbYesNo, ResourceStrings.LGPVersionAndDocState() & "" & LGPVersion) = vbNo Then
                        Dim uFD As Microsoft.Office.Core.FileDialog
                        uFD = wApp.FileDialog(Microsoft.Office.Core.MsoFileDialogType.msoFileDialogFolderPicker)
                        uFD.Title = ResourceStrings.GetResourceString10974()
                        uFD.InitialFileName = System.Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
                        uFD.AllowMultiSelect = False
                        If uFD.Show = False Then
                            Continue Do
                        End If
                        ' AllowMultiSelect is False, so the picker returns exactly one selected
                        ' folder, taken as the first item.
                        strPath = uFD.SelectedItems.Cast(Of Object)()(0)
                        My.Computer.Registry.SetValue(HKEY_CU, "LGPTemplatePath", strPath)
                        uFD = Nothing
                    Else
                        strPath = strCurFor1
                        My.Computer.Registry.SetValue(HKEY_CU, "LGPTemplatePath", strPath)
                    End If
                    ' georgeDirectory is written with the same folder whenever the user has just
                    ' chosen or accepted one.
                    My.Computer.Registry.SetValue(HKEY_CU, "georgeDirectory", strPath)
                End If
                'Make sure that the directory exsits.  If not then clear registry key and try again 
                If Directory.Exists(strPath) = True Then
                    Exit Do
                Else
                    strPath = Nothing
                End If
            Loop
            'make sure that there's a backslash at the end
            If strPath.EndsWith("\") = False Then
                strPath += "\"
            End If
            'Define the document directory path for the user
            If wApp.Options.DefaultFilePath(WdDefaultFilePath.wdDocumentsPath) = Nothing Then
                wApp.Options.DefaultFilePath(WdDefaultFilePath.wdDocumentsPath) = strPath
            End If
            ' Covers a folder that was already stored on an earlier run but has no georgeDirectory
            ' value yet.
            If My.Computer.Registry.GetValue(HKEY_CU, "georgeDirectory", Nothing) = Nothing Then
                My.Computer.Registry.SetValue(HKEY_CU, "georgeDirectory", strPath)
            End If
            '--------------------------------------------------------------------------------------------
            ' Register product preference path
            PrdPref = ""

            '--------------------------------------------------------------------------------------------
            ' Program files master and control values for accessing resources
            zPfMstr = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & CommonSubPath & "Pf_Masters"
            zPfCntrl = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & CommonSubPath & "Pf_Control"
            UserDeskTop = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\"
            zPfSerial = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & CommonSubPath
            'Program Files App Folder Name
            LGPDefault = ResourceStrings.LGPDefaultDirectory() & "\"
            pfMstDefault = zPfMstr & LGPDefault
            pfMstUser = zPfMstr & "\\Pf_Users"
            pfMstWork = zPfMstr & "\Pf_Working"
            pfSupport = zPfMstr & "\Support"
            ' Startup copies pfTemplates & LGProTemplate, i.e.
            ' "...\Pf_Masters\Templates\LDT.dotm", into the user's template folder.
            pfTemplates = zPfMstr & "\Templates"
            pfMstBase = zPfMstr & "\Base"
            '--------------------------------------------------------------------------------------------
            ' Register the MasterLibrary path to the User Version

            VersionNumber = My.Computer.Registry.GetValue(HKEY_LM_Path, "Version", Nothing)
            '--------------------------------------------------------------------------------------------
            ' In this section we want to set the main path to all of our files
            GCL = Publisher
            'Program path
            strPath = Left(strPath, Len(strPath) - 1) 'truncate the last bakc-slash
            Replace(strPath, "/", "\")
            'Part 2 - Registers Masters path
            LGPMasters = strPath & "\" & Publisher & "\" & ProductName & "\" & ProductVersion & ""
            PriorLGPMasters = strPath & "\" & Publisher & "\" & ProductName & "\" & PriorVersion & ""

            '-----------------------------------------------------------------------------------------------
            ' Now we're going to set the paths for this app
            '-----------------------------------------------------------------------------------------------
            '**********************************************************************************************
            'This locates the app's template file name. 
            '**********************************************************************************************
            LGPTemplate = strPath & CommonSubPath & "\Templates"
            Replace(LGPTemplate, "/", "\")
            '***********************************************************************************************

            'Set the path to the user interface directory
            uPrefCollectionFile = LGPDefault
            ' Built from LGPMasters and the default collection folder name just assigned, so it
            ' must follow both assignments.
            LGPUserInterface = LGPMasters & uPrefCollectionFile & "\User Interface"
            uCtrl11_CL = "Mastes\" & uPrefCollectionFile
            '*************************************************************************************************************
            'Set the paths to the H-Index Choices
            AchieveKnowledge = LGPMasters & "\H-Index\01-Knowledge\"
            AchieveComprehension = LGPMasters & "\H-Index\02-Comprehension\"
            AchieveApplication = LGPMasters & "\H-Index\03-Application\"
            AchieveAnalysis = LGPMasters & "\H-Index\04-Analysis\"
            AchieveSynthesis = LGPMasters & "\H-Index\05-Synthesis\"
            AchieveEvaluation = LGPMasters & "\H-Index\06-Evaluation\"
            InstructionActivities = LGPMasters & "\Instructional Activities\"
            ActionVerbs = LGPMasters & "\Action Verbs\"
            '==========================================================================================
            '[encript WordVersion Info String]
            '==========================================================================================

            Dim APPsCrypt As String = GetProviderKey() ' Use this so we don't have to enter our password on every module
            Dim ProvidersDecrypt As New Simple3Des(APPsCrypt)
            Dim EncryptedAppKey As String
            ' The running Word version string is encrypted and stored under "Prov Key" on every
            ' start, replacing any earlier value.
            EncryptedAppKey = ProvidersDecrypt.EncryptData(wApp.Version)
            My.Computer.Registry.SetValue(HKEY_CU_Path, "Prov Key", EncryptedAppKey)
            '*************************************************************************************************************
            '--------------------------------------------------------------------------------------------
            'Use the decryption tool on the key prefix to match it to the user version
            '--------------------------------------------------------------------------------------------
            ' Find the Word Version key in the registry
            ValidKeyPrefix = ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_CF_Path, "WordVersion", Nothing))
            '------------------------------------------------------------------
            ' Registry  User Identifiers for Local Apps
            '------------------------------------------------------------------
            Dim gdln As String
            Dim gdlnSub As String
            gdln = ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_Path, "AllServices", Nothing))
            gdlnSub = ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_Path, "", Nothing))
            ' PrdPref was reset to "" above, so it ends up as two decrypted segments, each
            ' followed by a backslash, for example "A\B\".
            PrdPref = PrdPref & gdln & "\" & gdlnSub & "\"
            '----------------------------------------------------------------------
            ' Read the excution format for this version and fill variables accordingly
            '-----------------------------------------------------------------------------------------------------
            Ctrl01_PD = "PrimaryDrive=" & ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_CF_Path, "PrimaryDrive", Nothing))
            Ctrl02_SN = "SerialNbr=" & ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_CF_Path, "ProSerial", Nothing))
            Ctrl03_AT = "ActionType=" & ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_CF_Path, "ActionType", Nothing))
            Ctrl04_PB = "AppBack=" & ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_CF_Path, "AppBack", Nothing))
            Ctrl05_CR = "CntrlRpt=" & ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_CF_Path, "CntrlRpt", Nothing))
            ' The value named "SHKUind" is read, under the "SKUtype=" label, as spelled in the
            ' code.
            Ctrl06_ST = "SKUtype=" & ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_CF_Path, "SHKUind", Nothing))
            Ctrl07_OS = "OSversion=" & ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_CF_Path, "OSversion", Nothing))
            Ctrl08_WD = "WordVersion=" & ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_CF_Path, "WordVersion", Nothing))
            Ctrl09_PP = "ProVersion=" & ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_CF_Path, "ProVersion", Nothing))
            Ctrl10_XL = "ExcelVersion=" & ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_CF_Path, "ExcelVersion", Nothing))
            Ctrl11_OL = "OutLookVersion=" & ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_CF_Path, "OutLookVersion", Nothing))
            ' Replaces the OfficeVersion read earlier from HKEY_LM_Path with the decrypted value
            ' from the ControlFreak key.
            OfficeVersion = ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_CF_Path, "OfficeVersion", Nothing))
            zLicense = ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_CF_Path, "ExcelVersion", Nothing))
            zActivated = ProvidersDecrypt.DecryptData(My.Computer.Registry.GetValue(HKEY_LM_CF_Path, "OutLookVersion", Nothing))
            '============================================================================================
        Catch ex As Exception
            ' Only the first failing step is reported. Err.Clear resets the legacy Err object, and
            ' Startup continues after this returns.
            MsgBox("Error Loading key program variables" & vbTab & ex.Message, MsgBoxStyle.Exclamation, LGPVersion)
            Err.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' MasterFilesOk makes sure the user's Masters tree under LGPMasters holds a Default and a
    ''' Working folder, seeding missing ones from the program-files copy. When the stored "Version"
    ''' differs from the running version, the old Default is renamed to the first free "Empty_n"
    ''' folder and replaced. Working is first backed up to the next free "Empty_n", and then five
    ''' named files in it are refreshed from Default. It relies on Startup calling it before the
    ''' stored Version is updated.
    ''' </summary>
    Function MasterFilesOk() As Boolean
        ' Stays False unless the Try block reaches its end or the fresh-install early return.
        MasterFilesOk = False
        'set the default directory
        Dim noDefaultFound As Boolean = False, _
            found As Boolean, _
            fcnt As Integer
        Dim files As Array = Nothing
        Try
            '-----------------------------------------------------------------------------------------
            'Check that major foldera exist and check that other files are valid, if open
            'cp from master otherwise
            '-----------------------------------------------------------------------------------------
            If Not Directory.Exists(LGPMasters) Then
                'Master's LGPversion path does not exist.  Create it and repopulate it
                noDefaultFound = True
                ' A missing Masters folder counts as a fresh install for this version. The Default
                ' folder is copied from program files, and noDefaultFound stops the upgrade branch
                ' below from renaming a folder that was just created.
                Directory.CreateDirectory(LGPMasters)
                FileIO.FileSystem.CopyDirectory(zPfMstr & LGPDefault, LGPMasters & LGPDefault)
                ' With an earlier version present, its Working folder is carried over and the
                ' checks below still run. Without one, Working is seeded from the shipped Default,
                ' and the early return skips the remaining checks because both folders are brand
                ' new.
                If Directory.Exists(PriorLGPMasters) Then
                    'Add the working file to the Master's working directory'
                    FileIO.FileSystem.CopyDirectory(PriorLGPMasters & LGPWorking, LGPMasters & LGPWorking)
                Else : FileIO.FileSystem.CopyDirectory(zPfMstr & LGPDefault, LGPMasters & LGPWorking)
                    Return True
                End If
            End If
            'The master directory exists.  Lets chage that it's up to date
            '----------------------------'
            'Check the default directory
            '----------------------------'
            found = False
            fcnt = 0
            If (Directory.Exists(LGPMasters & LGPDefault)) Then
                ' Both conditions are needed: the stored version must differ from the running one,
                ' and Default must not have been created moments ago.
                If (Not My.Computer.Registry.GetValue(zAPPsCF, "Version", "") = My.Application.Info.Version.ToString) And Not noDefaultFound Then
                    'Rename the old file and replace it with the latest file available on the PF_Masters
                    Do Until found
                        ' fcnt counts up from 1 until it finds an unused name. With Empty_1 and
                        ' Empty_2 present, the old Default becomes Empty_3. RenameDirectory takes
                        ' only the new name, so the folder stays inside LGPMasters.
                        fcnt += 1
                        If Not Directory.Exists(LGPMasters & "\Empty_" & fcnt.ToString) Then
                            FileIO.FileSystem.RenameDirectory(LGPMasters & LGPDefault, "Empty_" & fcnt.ToString)
                            found = True
                        End If
                    Loop
                End If
            Else : FileIO.FileSystem.CopyDirectory(zPfMstr & LGPDefault, LGPMasters & LGPDefault)
            End If
            ' After a rename, Default no longer exists, so this copy installs the current shipped
            ' version. After the Else copy above, this test is false and nothing happens.
            If Not Directory.Exists(LGPMasters & LGPDefault) Then
                FileIO.FileSystem.CopyDirectory(zPfMstr & LGPDefault, LGPMasters & LGPDefault)
            End If
            '----------------------------'
            'Check the working directory
            '----------------------------'
            '----------------------------------------------------------
            'If the working directory is empty or has been updated
            'then fill it with the file(s) from the default directory
            '----------------------------------------------------------
            found = False
            ' Numbering restarts at 1, so a folder just created from Default is skipped. Example:
            ' with no Empty folders, Default becomes Empty_1 and the Working backup becomes
            ' Empty_2.
            fcnt = 0
            If Directory.Exists(LGPMasters & LGPWorking) Then
                If Not My.Computer.Registry.GetValue(zAPPsCF, "Version", "") = My.Application.Info.Version.ToString Then
                    'Rename the old file and replace it with the latest file available on the PF_Masters
                    Do Until found
                        fcnt += 1
                        If Not Directory.Exists(LGPMasters & "\Empty_" & fcnt.ToString) Then
                            ' Working is copied, not renamed, so the user's files stay in place.
                            ' The copy under Empty_n is the backup.
                            FileIO.FileSystem.CopyDirectory(LGPMasters & LGPWorking, LGPMasters & "\Empty_" & fcnt.ToString)
                            found = True
                        End If
                    Loop
                    '----------------------------------------------------------------------------------------------------------------
                    'Copy the missing or updated file (s) to the existing Working folder so that the User's 'Settings'
                    'or newly updated files will replace the older files
                    '----------------------------------------------------------------------------------------------------------------
                    files = Directory.GetFiles(LGPMasters & LGPDefault)
                    Dim file As String
                    For Each file In files
                        Dim fName As String, destFile As String
                        fName = Path.GetFileName(file)
                        If fName = "Action List.lgp" _
                            Or fName = "Collection.lgp" _
                            Or fName = "Curriculums.lgp" _
                            Or fName = "Instructional Templates.lgp" _
                            Or fName = "User Preferences.lgp" Then
                            destFile = Path.Combine(LGPMasters & LGPWorking, fName)
                            ' The third argument allows overwriting, so an existing file with the
                            ' same name in Working is replaced.
                            System.IO.File.Copy(file, destFile, True)
                        End If
                    Next file
                End If
            Else
                ' A missing Working folder is seeded with the full shipped Default contents,
                ' whatever the version state.
                FileIO.FileSystem.CopyDirectory(zPfMstr & LGPDefault, LGPMasters & LGPWorking)
            End If
            MasterFilesOk = True
        Catch ex As Exception
            ' Any file-system error is reported with the Masters path and makes the function
            ' return False, which ends Startup before the license check.
            MessageBox.Show(ResourceStrings.GetResourceText5488() & vbTab & LGPMasters, LGPVersion, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            MasterFilesOk = False
        End Try
    End Function

    ''' <summary>
    ''' Reads the encrypted "kType" value from HKEY_LM_Path and decrypts it with a Simple3Des
    ''' instance built from a fixed string. LoadVariables uses the returned text as its working key.
    ''' HKEY_LM_Path must already be set, so this is only meaningful after LoadVariables has built
    ''' it.
    ''' </summary>
    Private Function GetProviderKey() As String
        'declare our TripleDES encrypted object
        Dim crypt As New Simple3Des("SKUTYPE")
        'get our encrypted string from the Registry
        Dim CryptedString As String = My.Computer.Registry.GetValue(HKEY_LM_Path, "kType", Nothing)
        'get our decrypted string using the TripleDES class
        'Returns the SKUtype
        Dim plainText As String = crypt.DecryptData(CryptedString)
        CryptedString = Nothing
        Return plainText
    End Function

    ''' <summary>
    ''' Checks each location in turn: the roaming, common and local application-data folders, then
    ''' read access to the Word preferences key. The first Demand that throws shows a message and
    ''' returns False, and the remaining checks are skipped.
    ''' </summary>
    Function AccessPrivilegeOK() As Boolean
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        'The following is a check to make sure that the user has permission to access the needed files'
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Dim permission As FileIOPermission = New FileIOPermission(FileIOPermissionAccess.Read, System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
        permission.AddPathList(FileIOPermissionAccess.Read Or FileIOPermissionAccess.Write, System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
        Try
            ' Demand throws when the required permission is not granted. The general Catch turns
            ' any such exception into a False result.
            permission.Demand()
        Catch ex As Exception
            MsgBox(ResourceStrings.GetResourceText5858() & vbTab & ex.Message, vbCritical, LGPVersion)
            Return False
        End Try
        'Allows application to access files in system files directory'
        permission = New FileIOPermission(FileIOPermissionAccess.Read, System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData))
        permission.AddPathList(FileIOPermissionAccess.Read Or FileIOPermissionAccess.Write, System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData))
        Try
            permission.Demand()
        Catch ex As Exception
            MsgBox(ResourceStrings.GetResourceText5858() & vbTab & ex.Message, vbCritical, LGPVersion)
            Return False
        End Try

        permission = New FileIOPermission(FileIOPermissionAccess.Read, System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData))
        permission.AddPathList(FileIOPermissionAccess.Read Or FileIOPermissionAccess.Write, System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData))
        Try
            permission.Demand()
        Catch ex As Exception
            MsgBox(ResourceStrings.GetResourceText5858() & vbTab & ex.Message, vbCritical, LGPVersion)
            Return False
        End Try
        'Allows the application to access the registry
        Dim regPermission As System.Security.Permissions.RegistryPermission
        ' Only read access is demanded on the registry key, unlike the read-and-write demands on
        ' the folders.
        regPermission = New RegistryPermission(RegistryPermissionAccess.Read, zAPPsWrdPref)

        Try
            regPermission.Demand()
        Catch ex As Exception
            MsgBox(ResourceStrings.GetResourceText5858() & vbTab & ex.Message, vbCritical, LGPVersion)
            Return False
        End Try
        Return True
    End Function

    <DebuggerNonUserCode(), _
     GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     EditorBrowsable(EditorBrowsableState.Never)> _
    Protected Overrides Sub Initialize()
        ' Runs before Startup. It binds Application to the Word host item and publishes this
        ' instance in AddInHost.ThisAddIn. Startup reads both through that shared reference, so
        ' the assignment order here matters.
        MyBase.Initialize()
        Me.Application = Me.GetHostItem(Of Microsoft.Office.Interop.Word.Application)(GetType(Microsoft.Office.Interop.Word.Application), "")
        ' Startup's calls to AddInHost.AddInHost.ThisAddIn.Application and MasterFilesOk depend on
        ' this registration.
        AddInHost.AddInHost.ThisAddIn = Me
        System.Windows.Forms.Application.EnableVisualStyles()
        Me.InitializeCachedData()
        ' Must run before InitializeData and any data binding, because it creates the task-pane
        ' and smart-tag collections that BeginInitialization uses.
        Me.InitializeControls()
        Me.InitializeComponents()
        Me.InitializeData()
    End Sub

    <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     EditorBrowsable(EditorBrowsableState.Never), _
     DebuggerNonUserCode()> _
    Protected Overrides Sub FinishInitialization()
        ' OnStartup raises the Startup event handled by ThisAddIn_Startup, so all the startup work
        ' begins here.
        Me.OnStartup()
    End Sub

    <EditorBrowsable(EditorBrowsableState.Never), _
     DebuggerNonUserCode(), _
     GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Protected Overrides Sub InitializeDataBindings()
        ' Data binding is bracketed by BeginInit and EndInit on the add-in and its two
        ' collections, so they are only initialized once binding is complete.
        Me.BeginInitialization()
        Me.BindToData()
        Me.EndInitialization()
    End Sub

    <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     EditorBrowsable(EditorBrowsableState.Never), _
     DebuggerNonUserCode()> _
    Private Sub InitializeCachedData()
        ' Cached data is filled only when a data host exists and reports its cache as initialized.
        If (Not (Me.DataHost) Is Nothing) AndAlso Me.DataHost.IsCacheInitialized Then
            Me.DataHost.FillCachedData(Me)
        End If
    End Sub

    <DebuggerNonUserCode(), _
     GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     EditorBrowsable(EditorBrowsableState.Never)> _
    Private Sub InitializeData()
    End Sub

    <EditorBrowsable(EditorBrowsableState.Never), _
     GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     DebuggerNonUserCode()> _
    Private Sub BindToData()
    End Sub

    <EditorBrowsable(EditorBrowsableState.Advanced), _
     DebuggerNonUserCode()> _
    Private Sub StartCaching(ByVal propertyName As String)
        ' StartCaching, StopCaching, IsCached and NeedsFill all forward to DataHost with this
        ' instance. They assume DataHost is not Nothing, unlike InitializeCachedData, which checks
        ' first.
        Me.DataHost.StartCaching(Me, propertyName)
    End Sub

    <EditorBrowsable(EditorBrowsableState.Advanced), _
     DebuggerNonUserCode()> _
    Private Sub StopCaching(ByVal propertyName As String)
        Me.DataHost.StopCaching(Me, propertyName)
    End Sub

    <DebuggerNonUserCode(), _
     EditorBrowsable(EditorBrowsableState.Advanced)> _
    Private Function IsCached(ByVal propertyName As String) As Boolean
        Return Me.DataHost.IsCached(Me, propertyName)
    End Function

    <GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     DebuggerNonUserCode(), _
     EditorBrowsable(EditorBrowsableState.Never)> _
    Private Sub BeginInitialization()
        ' EndInitialization closes these in the reverse order, smart tags first and the add-in
        ' last.
        Me.BeginInit()
        Me.CustomTaskPanes.BeginInit()
        Me.VstoSmartTags.BeginInit()
    End Sub

    <EditorBrowsable(EditorBrowsableState.Never), _
     DebuggerNonUserCode(), _
     GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Private Sub EndInitialization()
        Me.VstoSmartTags.EndInit()
        Me.CustomTaskPanes.EndInit()
        Me.EndInit()
    End Sub

    <EditorBrowsable(EditorBrowsableState.Never), _
     DebuggerNonUserCode(), _
     GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0")> _
    Private Sub InitializeControls()
        ' Both collections are created with this add-in as owner. OnShutdown disposes them, so
        ' they must exist before shutdown.
        Me.CustomTaskPanes = AddInHost.AddInHost.Factory.CreateCustomTaskPaneCollection(Nothing, Nothing, "", "", Me)
        Me.VstoSmartTags = AddInHost.AddInHost.Factory.CreateSmartTagCollection(Nothing, Nothing, "", "", Me)
    End Sub

    <DebuggerNonUserCode(), _
     GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     EditorBrowsable(EditorBrowsableState.Never)> _
    Private Sub InitializeComponents()
    End Sub

    <EditorBrowsable(EditorBrowsableState.Advanced), _
     DebuggerNonUserCode()> _
    Private Function NeedsFill(ByVal propertyName As String) As Boolean
        Return Me.DataHost.NeedsFill(Me, propertyName)
    End Function

    <EditorBrowsable(EditorBrowsableState.Never), _
     GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
     DebuggerNonUserCode()> _
    Protected Overrides Sub OnShutdown()
        ' The collections are disposed before the base shutdown runs.
        Me.VstoSmartTags.Dispose()
        Me.CustomTaskPanes.Dispose()
        MyBase.OnShutdown()
    End Sub
End Class
End Namespace
