' Stand-in for the product's installer, which is not here. It writes what the installer leaves and the
' add-in's start reads: the machine's registry values and the Program Files folders and files, with the
' activation helper among them. It writes no serial and no key prefixes: the product stays a trial.
Imports System.IO
Imports LDT
Imports Microsoft.Win32
Imports ResourceKeys

Module Setup
    Sub Main()
        Dim linkId As String = ThisAddIn.ProductName & " " & ThisAddIn.ProductVersion
        Dim lmPath As String = ThisAddIn.HKEY_LM & "\Microsoft\Office\3\" & ThisAddIn.ProductName & "\" & ThisAddIn.ProductVersion
        Dim cfPath As String = ThisAddIn.HKEY_LM & "\" & linkId & "\ControlFreak"
        Dim providerKey As String = "Provider " & linkId
        Dim encryptionKey As String = "Licence " & linkId
        Dim licenceFile As String = "\LDT.lic"
        Dim commonSubPath As String = "\" & ThisAddIn.Publisher & "\" & ThisAddIn.ProductName & "\" & ThisAddIn.ProductVersion & "\"
        Dim provider As New Simple3Des(providerKey)
        Dim licence As New Simple3Des(encryptionKey)

        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\" & ThisAddIn.Publisher, False)
        Registry.SetValue(lmPath, "LinkID", linkId)
        Registry.SetValue(lmPath, "Type", "Trial")
        Registry.SetValue(lmPath, "OfficeName", "Word")
        Registry.SetValue(lmPath, "OfficeVersion", "16.0")
        Registry.SetValue(lmPath, "Version", ThisAddIn.ProductVersion)
        Registry.SetValue(lmPath, "kType", New Simple3Des("SKUTYPE").EncryptData(providerKey))
        Registry.SetValue(lmPath, "AllServices", provider.EncryptData("Software\" & ThisAddIn.Publisher))
        Registry.SetValue(lmPath, "", provider.EncryptData(ThisAddIn.ProductName))
        Registry.SetValue(lmPath, StringTable.GetString(25450), New Simple3Des(StringTable.GetString(25430)).EncryptData(encryptionKey))
        Registry.SetValue(lmPath, StringTable.GetString(24458), licence.EncryptData(linkId))
        For Each value As String() In {({"PrimaryDrive", "\"}), ({"ProSerial", ""}), ({"ActionType", "Trial"}), ({"AppBack", "0"}),
                                       ({"CntrlRpt", "0"}), ({"SHKUind", "Trial"}), ({"OSversion", Environment.OSVersion.VersionString}),
                                       ({"WordVersion", "16.0"}), ({"ProVersion", ThisAddIn.ProductVersion}), ({"OfficeVersion", "16.0"}),
                                       ({"ExcelVersion", licenceFile}), ({"OutLookVersion", "\LDT.act"})}
            Registry.SetValue(cfPath, value(0), provider.EncryptData(value(1)))
        Next
        Registry.SetValue(cfPath, StringTable.GetString(24470), licence.EncryptData("Preferences"))

        Dim pfMasters As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & commonSubPath & "Pf_Masters"
        Directory.CreateDirectory(pfMasters & ThisAddIn.LGPDefault)
        For Each master As String In {"Action List.lgp", "Collection.lgp", "Curriculums.lgp", "Instructional Templates.lgp", "User Preferences.lgp"}
            File.WriteAllText(pfMasters & ThisAddIn.LGPDefault & master, "")
        Next
        Directory.CreateDirectory(pfMasters & "\Templates")
        File.WriteAllText(pfMasters & licenceFile, linkId)
        File.WriteAllText(pfMasters & ThisAddIn.zWfile, "")
        File.WriteAllText(pfMasters & "\Templates" & ThisAddIn.LGProTemplate, "")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Helper.exe"),
                  Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86) & commonSubPath & StringTable.GetString(23614), True)
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
    End Sub
End Module
