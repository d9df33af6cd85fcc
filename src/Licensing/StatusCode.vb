Namespace Licensing
    ''' <summary>
    ''' The licence states the licence module tells apart.
    ''' </summary>
    Public Enum StatusCode
        Unlicensed = 0
        Licensed = 1
        Trial = 2
        Expired = 3
    End Enum
End Namespace
