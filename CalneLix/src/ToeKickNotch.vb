''' <summary>
''' Holds the settings for a toe kick notch: its dimensions, cut and script options. SavesUB writes
''' each setting as a string under a section made of the cabinet type plus SettingName. getSettings
''' reads the same section and keys back into the fields. Each property getter also writes a display
''' label into lblName, so lblName names whichever property was read last.
''' </summary>
<System.Serializable()> _
Public Class ToeKickNotch

    Public Name As String = "ToeKick Notch"
    ''' <summary>
    ''' Field initializers run in declaration order, so Name is already set here and this evaluates
    ''' to "ToeKickNotch". For example, cabinet type "Base" gives the section "BaseToeKickNotch".
    ''' </summary>
    Private SettingName As String = Name.Replace(" ", "")
    Public lblName As String = ""
    Public Function SavesUB(Cabtype) As Boolean
        ' Key strings such as "Depthw" and "useDefalut" must match the ones in getSettings
        ' character for character. Renaming a key on either side leaves values already saved under
        ' the old key unread.
        XMLWriteSettings(Cabtype & SettingName, "height", _Height.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Depthw", _Depth.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "FullLengthBack", _FullLengthBack.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True
    End Function
    Public Function getSettings(ByVal CabType)
        ' Each read passes the field's current value as its default. A key missing from the file
        ' therefore leaves that field as it was, here the initializer value such as 4 for height,
        ' instead of resetting it.
        _Height = XMLReadSetting(CabType & SettingName, "height", _Height.ToString, xmlCabSettingsFile)
        _Depth = XMLReadSetting(CabType & SettingName, "Depthw", _Depth.ToString, xmlCabSettingsFile)
        _FullLengthBack = XMLReadSetting(CabType & SettingName, "FullLengthBack", _FullLengthBack.ToString, xmlCabSettingsFile)
        _Cut = XMLReadSetting(CabType & SettingName, "Cut", _Cut.ToString, xmlCabSettingsFile)
        _useScript = XMLReadSetting(CabType & SettingName, "useScript", _useScript.ToString, xmlCabSettingsFile)
        _useDefault = XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault.ToString, xmlCabSettingsFile)
        _ScriptName = XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True

    End Function

    Private _Height As Double = 4
    Public Property height() As Double
        Get
            lblName = "Height"

            Return _Height

        End Get

        Set(ByVal value As Double)
            _Height = value

        End Set
    End Property

    Private _Depth As Double = 3.5
    Public Property Depth() As Double
        Get
            lblName = "Depth"

            Return _Depth

        End Get

        Set(ByVal value As Double)
            _Depth = value

        End Set
    End Property

    Private _FullLengthBack As Boolean = False
    Public Property FullLengthBack() As Boolean
        Get
            lblName = "Extend Back"

            Return _FullLengthBack

        End Get

        Set(ByVal value As Boolean)
            _FullLengthBack = value

        End Set
    End Property

    Private _useScript As Boolean = False
    Public Property UseScript() As Boolean
        Get
            lblName = "Use Script"

            Return _useScript

        End Get

        Set(ByVal value As Boolean)
            _useScript = value

        End Set
    End Property

    ''' <summary>
    ''' This flag is saved and loaded, but no property exposes it.
    ''' </summary>
    Private _useDefault As Boolean = False

    Private _ScriptName As String = "none"
    Public Property ScriptName() As String
        Get
            lblName = "Script Name"

            Return _ScriptName

        End Get

        Set(ByVal value As String)
            _ScriptName = value

        End Set
    End Property

    ''' <summary>
    ''' Unlike the Cut flags in NoBack and NoBottom, this one starts as True, so the notch is cut
    ''' unless saved settings say otherwise.
    ''' </summary>
    Private _Cut As Boolean = True
    Public Property Cut() As Boolean
        Get
            lblName = "Cut"

            Return _Cut

        End Get

        Set(ByVal value As Boolean)
            _Cut = value

        End Set
    End Property

    ''' <summary>
    ''' HasButton is True here and Images names a picture, while NoBack and NoBottom use False and
    ''' an empty string.
    ''' </summary>
    Public HasButton As Boolean = True

    Public Images As String = "ToeKickNotch.jpg"
End Class
