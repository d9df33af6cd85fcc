Namespace Localization
Partial Friend Module ResourceStrings

    Private _resourceCulture As Global.System.Globalization.CultureInfo

    Friend ReadOnly Property GetResourceString10058() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10058), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10092() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10092), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10126() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10126), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10160() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10160), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10194() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10194), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10228() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10228), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10262() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10262), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10306() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10306), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10350() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10350), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10384() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10384), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10428() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10428), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10474() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10474), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10502() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10502), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10536() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10536), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10570() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10570), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10604() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10604), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10638() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10638), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10672() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10672), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10706() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10706), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10740() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10740), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10768() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10768), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10796() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10796), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10822() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10822), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10870() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10870), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10896() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10896), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10922() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10922), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10948() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10948), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString10974() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(10974), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11032() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11032), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11084() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11084), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11136() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11136), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11168() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11168), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11200() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11200), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11232() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11232), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11264() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11264), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11296() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11296), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11328() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11328), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11360() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11360), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11416() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11416), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11462() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11462), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11516() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11516), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11580() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11580), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11632() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11632), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11680() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11680), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11722() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11722), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11758() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11758), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11792() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11792), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11824() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11824), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11858() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11858), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11896() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11896), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11938() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11938), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString11990() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(11990), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12048() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12048), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12100() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12100), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12128() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12128), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12160() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12160), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12192() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12192), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12224() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12224), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12256() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12256), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12288() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12288), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12322() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12322), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12364() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12364), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12400() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12400), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12444() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12444), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12480() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12480), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12524() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12524), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12564() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12564), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12612() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12612), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12658() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12658), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetBitmapResource12712() As System.Drawing.Bitmap
        Get
            Return CType(StringDecoder.GetObject(Global.ResourceKeys.StringTable.GetString(12712), _resourceCulture), System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12756() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12756), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12812() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12812), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12866() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12866), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12934() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12934), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceString12990() As String
        Get
            Return StringDecoder.GetString(Global.ResourceKeys.StringTable.GetString(12990), _resourceCulture)
        End Get
    End Property


End Module
End Namespace
