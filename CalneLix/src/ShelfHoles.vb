''' <summary>
''' Holds the settings for shelf holes (layer, hole spacing, front and back insets, distances from
''' top and bottom, diameter, depth, cut flag and script options) and saves them per cabinet type in
''' the cabinet settings XML file via modMyini. It follows the same pattern as the hinge-hole
''' settings. SavesUB and getSettings use one set of string keys under the section cabinet type plus
''' "ShelfHoles", and reading any property sets lblName to that property's caption. The initial
''' values below stay in effect for any key that getSettings has not yet been called to load.
''' </summary>
<Serializable()>
Public Class ShelfHoles

#Region "Fields"
    Public Name As String = "Shelf Holes"
    ''' <summary>
    ''' Relies on Name being initialized first; the result "ShelfHoles" names the settings section,
    ''' so renaming Name makes earlier saves unreachable.
    ''' </summary>
    Private SettingName As String = Name.Replace(" ", "")
    ''' <summary>
    ''' Reflects only the most recent property get; callers must read lblName right after the
    ''' property whose caption they want.
    ''' </summary>
    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = "ShelfHoles.jpg"
    Private _LayerName As String = "0Drill5mm"
    Private _Spacing As Double = 1.25
    Private _Depth As Double = 0.5
    ''' <summary>
    ''' Front and back insets default to 2.5 and 2.0 and are kept separately, so the two hole
    ''' columns need not be symmetric.
    ''' </summary>
    Private _InsetFront As Double = 2.5
    Private _InsetBack As Double = 2.0
    ''' <summary>
    ''' Bottom and top distances both start at 6.0; they are stored under "DisBottom" and "DisTop".
    ''' </summary>
    Private _DisBottom As Double = 6.0
    Private _DisTop As Double = 6.0
    Private _Diameter As Double = 0.197
    Private _Cut As Boolean = True
    Private _useScript As Boolean = False
    Private _useDefault As Boolean = False
    Private _ScriptName As String = "none"
#End Region


    ''' <summary>
    ''' Saves all twelve fields, each under the key listed beside it, into section Cabtype &amp;
    ''' SettingName. Because the untyped Cabtype is joined as text, two cabinet types give separate
    ''' sections, for example "WallShelfHoles" and "BaseShelfHoles". The write order does not
    ''' matter, since each value has its own key. Returns True whatever the writes did.
    ''' </summary>
    Public Function SavesUB(Cabtype) As Boolean
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "LayerName", _LayerName, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "Spacing", _Spacing, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "Depth", _Depth, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "InsetFront", _InsetFront, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "InsetBack", _InsetBack, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "DisTop", _DisTop, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "DisBottom", _DisBottom, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "Diameter", _Diameter, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript, modMyini.xmlCabSettingsFile)
        ' "useDefalut" is the exact key read back at load, so both spellings must change together.
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, modMyini.xmlCabSettingsFile)
        Return True
    End Function


    ''' <summary>
    ''' Mirrors SavesUB key for key: each field's current value is passed in as the third argument
    ''' and the returned value replaces the field. This keeps every key paired between load and
    ''' save. Adding a setting means adding a line in both methods with the same key.
    ''' </summary>
    Public Function getSettings(CabType)
        _LayerName = modMyini.XMLReadSetting(CabType & SettingName, "LayerName", _LayerName, modMyini.xmlCabSettingsFile)
        _Spacing = modMyini.XMLReadSetting(CabType & SettingName, "Spacing", _Spacing, modMyini.xmlCabSettingsFile)
        _Depth = modMyini.XMLReadSetting(CabType & SettingName, "Depth", _Depth, modMyini.xmlCabSettingsFile)
        _InsetFront = modMyini.XMLReadSetting(CabType & SettingName, "InsetFront", _InsetFront, modMyini.xmlCabSettingsFile)
        _InsetBack = modMyini.XMLReadSetting(CabType & SettingName, "InsetBack", _InsetBack, modMyini.xmlCabSettingsFile)
        _DisTop = modMyini.XMLReadSetting(CabType & SettingName, "DisTop", _DisTop, modMyini.xmlCabSettingsFile)
        _DisBottom = modMyini.XMLReadSetting(CabType & SettingName, "DisBottom", _DisBottom, modMyini.xmlCabSettingsFile)
        _Diameter = modMyini.XMLReadSetting(CabType & SettingName, "Diameter", _Diameter, modMyini.xmlCabSettingsFile)
        _Cut = modMyini.XMLReadSetting(CabType & SettingName, "Cut", _Cut, modMyini.xmlCabSettingsFile)
        _useScript = modMyini.XMLReadSetting(CabType & SettingName, "useScript", _useScript, modMyini.xmlCabSettingsFile)
        _useDefault = modMyini.XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, modMyini.xmlCabSettingsFile)
        _ScriptName = modMyini.XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, modMyini.xmlCabSettingsFile)
        Return True
    End Function

#Region "Properties"
    ''' <summary>
    ''' Every getter in this region writes its caption to lblName before returning the backing
    ''' field, and every setter only assigns the field.
    ''' </summary>
    Public Property LayerName() As String
        Get
            lblName = "Layer Name"
            Return _LayerName
        End Get
        Set(ByVal value As String)
            _LayerName = value
        End Set
    End Property
    Public Property Spacing() As Double
        Get
            lblName = "Spacing"
            Return _Spacing
        End Get
        Set(ByVal value As Double)
            _Spacing = value
        End Set
    End Property
    Public Property Depth() As Double
        Get
            lblName = "Depth"
            Return _Depth
        End Get
        Set(ByVal value As Double)
            _Depth = value
        End Set
    End Property
    Public Property InsetFront() As Double
        Get
            lblName = "Inset from Front"
            Return _InsetFront
        End Get
        Set(ByVal value As Double)
            _InsetFront = value
        End Set
    End Property
    Public Property InsetBack() As Double
        Get
            lblName = "Inset from Back"
            Return _InsetBack
        End Get
        Set(ByVal value As Double)
            _InsetBack = value
        End Set
    End Property
    ''' <summary>
    ''' The property names start lower-case, but VB resolves names without regard to case, so
    ''' callers may write DisTop; the stored keys "DisTop" and "DisBottom" are separate literal
    ''' strings.
    ''' </summary>
    Public Property disTop() As Double
        Get
            lblName = "Distance down form top"
            Return _DisTop
        End Get
        Set(ByVal value As Double)
            _DisTop = value
        End Set
    End Property
    Public Property disBottom() As Double
        Get
            lblName = "Distance up from bottom"
            Return _DisBottom
        End Get
        Set(ByVal value As Double)
            _DisBottom = value
        End Set
    End Property
    Public Property Diameter() As Double
        Get
            lblName = "Diameter"
            Return _Diameter
        End Get
        Set(ByVal value As Double)
            _Diameter = value
        End Set
    End Property
    ''' <summary>
    ''' UseScript, useDefault and ScriptName are saved and loaded with the hole geometry, under the
    ''' keys "useScript", "useDefalut" and "ScriptName".
    ''' </summary>
    Public Property UseScript() As Boolean
        Get
            lblName = "Use Script"
            Return _useScript
        End Get
        Set(ByVal value As Boolean)
            _useScript = value
        End Set
    End Property
    Public Property useDefault() As Boolean
        Get
            lblName = "Also Default"
            Return _useDefault
        End Get
        Set(ByVal value As Boolean)
            _useDefault = value
        End Set
    End Property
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
    ''' Cut is stored under the key "Cut" and starts as True, matching the hinge-hole settings.
    ''' </summary>
    Public Property Cut() As Boolean
        Get
            lblName = "Cut"
            Return _Cut
        End Get
        Set(ByVal value As Boolean)
            _Cut = value
        End Set
    End Property


#End Region

End Class
