Namespace Localization
Partial Friend Module ResourceStrings

    ''' <summary>
    ''' The texts the licence module and the add-in name by their use. Each is read under its own
    ''' name as the key.
    ''' </summary>
    Friend ReadOnly Property SetLicenseTypeError() As String
        Get
            ' With the shown StringDecoder the text read is the key itself, so this property
            ' returns "SetLicenseTypeError".
            Return StringDecoder.GetString("SetLicenseTypeError", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property NoLicenseError() As String
        Get
            ' The string literal is the key, not the property name. Renaming the property leaves
            ' its text unchanged; editing the literal changes it.
            Return StringDecoder.GetString("NoLicenseError", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property LicenseKeyNotUnique() As String
        Get
            ' This Partial Module shares one scope with LocalizedText01 to LocalizedText76, so a
            ' new property name here must not repeat one of those.
            Return StringDecoder.GetString("LicenseKeyNotUnique", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property IncorrectKeyMsg() As String
        Get
            Return StringDecoder.GetString("IncorrectKeyMsg", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property IncorrectKeyMsg1() As String
        Get
            ' IncorrectKeyMsg1 to IncorrectKeyMsg5 each pass their own numbered key, so together
            ' with IncorrectKeyMsg they read six distinct keys.
            Return StringDecoder.GetString("IncorrectKeyMsg1", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property IncorrectKeyMsg2() As String
        Get
            Return StringDecoder.GetString("IncorrectKeyMsg2", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property IncorrectKeyMsg3() As String
        Get
            Return StringDecoder.GetString("IncorrectKeyMsg3", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property IncorrectKeyMsg4() As String
        Get
            Return StringDecoder.GetString("IncorrectKeyMsg4", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property IncorrectKeyMsg5() As String
        Get
            Return StringDecoder.GetString("IncorrectKeyMsg5", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property URLToLicense() As String
        Get
            ' Like every key here, the literal matches the property name letter for letter, case
            ' included, and the shown decoder returns it as given.
            Return StringDecoder.GetString("URLToLicense", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property LicenseFilesMissing() As String
        Get
            Return StringDecoder.GetString("LicenseFilesMissing", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property CreateSettingsFile() As String
        Get
            Return StringDecoder.GetString("CreateSettingsFile", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property AltSolutionMsg0() As String
        Get
            ' AltSolutionMsg0 to AltSolutionMsg2 number from 0, while IncorrectKeyMsg1 onward
            ' numbers from 1, so each key has to be copied exactly as written.
            Return StringDecoder.GetString("AltSolutionMsg0", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property AltSolutionMsg1() As String
        Get
            Return StringDecoder.GetString("AltSolutionMsg1", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property AltSolutionMsg2() As String
        Get
            Return StringDecoder.GetString("AltSolutionMsg2", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property ActivationError0() As String
        Get
            ' ActivationError0 has no siblings here. With the shown decoder its text is
            ' "ActivationError0".
            Return StringDecoder.GetString("ActivationError0", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property InvalidSerial() As String
        Get
            Return StringDecoder.GetString("InvalidSerial", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property MasterFilesMissing() As String
        Get
            Return StringDecoder.GetString("MasterFilesMissing", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property WriteLicenseError() As String
        Get
            Return StringDecoder.GetString("WriteLicenseError", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property LGPDefaultDirectory() As String
        Get
            ' The culture goes in as _resourceCulture, as in the numbered-key properties, and the
            ' shown decoder does not read it.
            Return StringDecoder.GetString("LGPDefaultDirectory", _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property LGPVersionAndDocState() As String
        Get
            ' Unlike the LocalizedText properties, no Lookup step runs here: the name goes
            ' straight to StringDecoder.GetString.
            Return StringDecoder.GetString("LGPVersionAndDocState", _resourceCulture)
        End Get
    End Property
End Module
End Namespace
