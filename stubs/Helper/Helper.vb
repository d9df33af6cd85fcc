' Stand-in for the product's activation helper, a licence helper that cannot be had here. It always
' refuses: it records in the user's registry that the product is not activated, and ends.
Imports Microsoft.Win32

Module Helper
    Sub Main()
        Registry.SetValue(LDT.ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), 0)
    End Sub
End Module
