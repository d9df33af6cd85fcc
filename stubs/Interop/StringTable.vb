' Stand-in for the table and reader that hide the product's strings and resources. It decodes
' nothing: each index comes back as its own digits and each key as it is, so every caller sees a
' stable name of its own.
Imports System.Globalization

Namespace ResourceKeys

    Public NotInheritable Class StringTable
        Public Shared Function GetString(ByVal index As Integer) As String
            Return index.ToString(CultureInfo.InvariantCulture)
        End Function

        Public Shared Function cnt2vprmmL(ByVal index As Integer) As String
            Return GetString(index)
        End Function

        Public Shared Function Lookup(ByVal index As Integer) As String
            Return GetString(index)
        End Function

        Public Shared Function Decode(ByVal index As Integer) As String
            Return GetString(index)
        End Function
    End Class

End Namespace

Namespace Localization

    Public NotInheritable Class StringDecoder
        Public Shared Function GetString(ByVal key As String, ByVal culture As CultureInfo) As String
            Return key
        End Function

        Public Shared Function GetObject(ByVal key As String, ByVal culture As CultureInfo) As Object
            Return Nothing
        End Function
    End Class

End Namespace
