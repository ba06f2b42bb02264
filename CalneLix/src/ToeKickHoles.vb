''' <summary>
''' Holds toe kick hole settings (layer, depth, diameter, side, front and back insets, a center hole
''' value and script flags) and persists them per cabinet type under the section cabinet type plus
''' "ToeKickHoles". SavesUB writes eleven keys and getSettings reads the same eleven, so a key
''' renamed on one side stops loading. Each property getter also records its label in lblName,
''' leaving it with the label of the most recent read.
''' </summary>
<Serializable()>
Public Class ToeKickHoles
    Public Name As String = "Toe Kick Holes"
    ''' <summary>
    ''' Derived once from Name during construction: "Toe Kick Holes" becomes "ToeKickHoles".
    ''' </summary>
    Dim SettingName As String = Name.Replace(" ", "")
    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = "ToeKickHoles.jpg"

    ''' <summary>
    ''' Off by default, unlike the Cut default in BackDado and DrawerHoles.
    ''' </summary>
    Private _Cut As Boolean = False
    Private _LayerName As String = "0Drill8mm"
    Private _Depth As Double = 0.5
    ''' <summary>
    ''' 15 divided by 25.4 is 0.5906, which rounds to 0.59, so the default diameter is in inches.
    ''' </summary>
    Private _Diameter As Double = Math.Round(15 / 25.4, 2)

    ''' <summary>
    ''' The three insets are plain doubles with no unit conversion, unlike the diameter default
    ''' above.
    ''' </summary>
    Private _SideInset As Double = 1
    Private _FrontInset As Double = 4
    Private _BackInset As Double = 2

    ''' <summary>
    ''' Typed Double and written and read as a number, with a default of 30. Its getter labels it
    ''' "Add Center hole".
    ''' </summary>
    Private _CenterHole As Double = 30

    Private _useScript As Boolean = False
    Private _useDefault As Boolean = False
    Private _ScriptName As String = "none"

    ''' <summary>
    ''' Writes the eleven fields under Cabtype &amp; SettingName, for example "Base" gives
    ''' "BaseToeKickHoles". Returns True without checking the writes.
    ''' </summary>
    Function SavesUB(Cabtype) As Boolean
        XMLWriteSettings(Cabtype & SettingName, "Depth", _Depth, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut, xmlCabSettingsFile)

        XMLWriteSettings(Cabtype & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Diameter", _Diameter, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "SideInset", _SideInset, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "FrontInset", _FrontInset, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "BackInset", _BackInset, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "CenterHole", _CenterHole, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        ' The key text "useDefalut" is shared with getSettings and with the other setting classes,
        ' and has to stay identical to load back.
        XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)

        Return True
    End Function
    ''' <summary>
    ''' Reads each key written by SavesUB back into its field, supplying the field's current value
    ''' as the default argument. It is declared As Object but always returns True.
    ''' </summary>
    Function getSettings(CabType) As Object
        _Depth = XMLReadSetting(CabType & SettingName, "Depth", _Depth, xmlCabSettingsFile)
        _Cut = XMLReadSetting(CabType & SettingName, "Cut", _Cut, xmlCabSettingsFile)

        _LayerName = XMLReadSetting(CabType & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        _Diameter = XMLReadSetting(CabType & SettingName, "Diameter", _Diameter, xmlCabSettingsFile)
        _SideInset = XMLReadSetting(CabType & SettingName, "SideInset", _SideInset, xmlCabSettingsFile)
        _FrontInset = XMLReadSetting(CabType & SettingName, "FrontInset", _FrontInset, xmlCabSettingsFile)
        _BackInset = XMLReadSetting(CabType & SettingName, "BackInset", _BackInset, xmlCabSettingsFile)
        _CenterHole = XMLReadSetting(CabType & SettingName, "CenterHole", _CenterHole, xmlCabSettingsFile)
        _useScript = XMLReadSetting(CabType & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        _useDefault = XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        _ScriptName = XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True
    End Function
    Property LayerName As String
        Get
            lblName = "Layer Name"
            Return _LayerName
        End Get
        Set(value As String)
            _LayerName = value
        End Set
    End Property
    Property Depth As Double
        Get
            lblName = "Depth"
            Return _Depth
        End Get
        Set(value As Double)
            _Depth = value
        End Set
    End Property
    Property CenterHole As Double
        Get
            ' This getter, like the others, rewrites lblName, so callers pair each property read
            ' with an immediate lblName read.
            lblName = "Add Center hole"
            Return _CenterHole
        End Get
        Set(value As Double)
            _CenterHole = value
        End Set
    End Property
    Property Diameter As Double
        Get
            lblName = "Diameter"
            Return _Diameter
        End Get
        Set(value As Double)
            _Diameter = value
        End Set
    End Property
    Property SideInset As Double
        Get
            lblName = "Side Inset"
            Return _SideInset
        End Get
        Set(value As Double)
            ' Setters accept any value, including zero or negative insets, without checks.
            _SideInset = value
        End Set
    End Property
    Property FrontInset As Double
        Get
            lblName = "Front Inset"
            Return _FrontInset
        End Get
        Set(value As Double)
            _FrontInset = value
        End Set
    End Property
    Property BackInset As Double
        Get
            lblName = "BackInset"
            Return _BackInset
        End Get
        Set(value As Double)
            _BackInset = value
        End Set
    End Property
    Property UseScript As Boolean
        Get
            lblName = "Use Script"
            Return _useScript
        End Get
        Set(value As Boolean)
            _useScript = value
        End Set
    End Property
    Property useDefault As Boolean
        Get
            lblName = "Also Default"
            Return _useDefault
        End Get
        Set(value As Boolean)
            _useDefault = value
        End Set
    End Property
    Property ScriptName As String
        Get
            lblName = "Script Name"
            Return _ScriptName
        End Get
        Set(value As String)
            _ScriptName = value
        End Set
    End Property
    Property Cut As Boolean
        Get
            lblName = "Cut"
            Return _Cut
        End Get
        Set(value As Boolean)
            _Cut = value
        End Set
    End Property

End Class
