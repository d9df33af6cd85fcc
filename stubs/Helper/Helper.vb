' Stand-in for the product's activation helper, a licence helper that cannot be had here. It always
' refuses: it records in the user's registry that the product is not activated, and ends. It carries
' the two assemblies it runs on in itself, so it runs however it is started.
Imports Microsoft.Win32

Module Helper
    Sub Main()
        AddHandler AppDomain.CurrentDomain.AssemblyResolve,
            Function(sender, e)
                Dim stream As IO.Stream = GetType(Helper).Assembly.GetManifestResourceStream(New Reflection.AssemblyName(e.Name).Name & ".dll")
                If stream Is Nothing Then Return Nothing
                Dim image As New IO.MemoryStream()
                stream.CopyTo(image)
                Return Reflection.Assembly.Load(image.ToArray())
            End Function
        ' Refuse is compiled, and the two assemblies asked for, only once the handler is in place.
        Refuse()
    End Sub

    Private Sub Refuse()
        Registry.SetValue(LDT.ThisAddIn.HKEY_CU_Path, ResourceKeys.StringTable.GetString(23674), 0)
    End Sub
End Module
