''' <summary>
''' Holds the settings for hinge holes (layer, spacing, insets, top and bottom offsets, diameter,
''' depth, cut flag and script options) and stores them per cabinet type in the cabinet settings XML
''' file through modMyini. SavesUB writes every field and getSettings reads each one back into the
''' same field, both under a section named from the cabinet type followed by the space-free Name.
''' Each property getter also puts a display caption in lblName, so a caller can read a property and
''' then take lblName as its label. Until getSettings runs for a cabinet type, the values are the
''' field initializers below.
''' </summary>
<Serializable()>
Public Class HingeHoles
#Region "Fields"
    Public Name As String = "Hinge Holes"
    ''' <summary>
    ''' Field initializers run in declaration order, so Name is already set here and this yields
    ''' "HingeHoles", the suffix of every settings section. Changing Name moves the section, and
    ''' values saved earlier are then no longer read.
    ''' </summary>
    Private SettingName As String = Name.Replace(" ", "")
    ''' <summary>
    ''' No setter touches this; each property getter overwrites it, so it holds the caption of
    ''' whichever property was read last.
    ''' </summary>
    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = "HingeHoles.jpg"
    Private _Cut As Boolean = True
    Private _LayerName As String = "0Drill5mm"
    ''' <summary>
    ''' Math.Round to two decimals makes the starting value 1.26.
    ''' </summary>
    Private _Space As Double = Math.Round(1.2598425196850394, 2)
    Private _Inset As Double = 1.3
    Private _Bottom As Double = 4.0
    Private _Top As Double = 4.0
    Private _Diameter As Double = 0.197
    Private _Depth As Double = 0.5
    Private _useScript As Boolean = False
    Private _useDefault As Boolean = False
    Private _ScriptName As String = "none"
#End Region

    ''' <summary>
    ''' Writes all eleven fields under the section Cabtype &amp; SettingName. For example, a Cabtype
    ''' of "Base" gives "BaseHingeHoles". Cabtype is untyped, so &amp; turns it into text. The
    ''' function returns True unconditionally and reports nothing about the writes.
    ''' </summary>
    Public Function SavesUB(Cabtype) As Boolean
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "LayerName", _LayerName, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "Space", _Space, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "Depth", _Depth, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "Inset", _Inset, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "Top", _Top, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "Bottom", _Bottom, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "Diameter", _Diameter, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript, modMyini.xmlCabSettingsFile)
        ' The key "useDefalut" must match the key getSettings reads letter for letter, or this
        ' value will not round-trip.
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, modMyini.xmlCabSettingsFile)
        Call modMyini.XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut, modMyini.xmlCabSettingsFile)
        Return True
    End Function


    ''' <summary>
    ''' Reads the same eleven keys and assigns each result to its field, passing the field's current
    ''' value as the third argument. With no declared return type the function returns Object, here
    ''' True.
    ''' </summary>
    Public Function getSettings(CabType)
        _LayerName = modMyini.XMLReadSetting(CabType & SettingName, "LayerName", _LayerName, modMyini.xmlCabSettingsFile)
        _Space = modMyini.XMLReadSetting(CabType & SettingName, "Space", _Space, modMyini.xmlCabSettingsFile)
        _Depth = modMyini.XMLReadSetting(CabType & SettingName, "Depth", _Depth, modMyini.xmlCabSettingsFile)
        _Inset = modMyini.XMLReadSetting(CabType & SettingName, "Inset", _Inset, modMyini.xmlCabSettingsFile)
        _Top = modMyini.XMLReadSetting(CabType & SettingName, "Top", _Top, modMyini.xmlCabSettingsFile)
        _Bottom = modMyini.XMLReadSetting(CabType & SettingName, "Bottom", _Bottom, modMyini.xmlCabSettingsFile)
        _Diameter = modMyini.XMLReadSetting(CabType & SettingName, "Diameter", _Diameter, modMyini.xmlCabSettingsFile)
        _useScript = modMyini.XMLReadSetting(CabType & SettingName, "useScript", _useScript, modMyini.xmlCabSettingsFile)
        _useDefault = modMyini.XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, modMyini.xmlCabSettingsFile)
        _ScriptName = modMyini.XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, modMyini.xmlCabSettingsFile)
        _Cut = modMyini.XMLReadSetting(CabType & SettingName, "Cut", _Cut, modMyini.xmlCabSettingsFile)
        Return True
    End Function

#Region "Properties"
    ''' <summary>
    ''' Getters set lblName before returning, so reading a property changes state, while setters
    ''' only store the value.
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

    Public Property Space() As Double
        Get
            lblName = "Space"
            Return _Space
        End Get
        Set(ByVal value As Double)
            _Space = value
        End Set
    End Property

    Public Property Inset() As Double
        Get
            lblName = "Inset from Front"
            Return _Inset
        End Get
        Set(ByVal value As Double)
            _Inset = value
        End Set
    End Property

    ''' <summary>
    ''' UpBottom and DownTop are backed by _Bottom and _Top, which are saved under "Bottom" and
    ''' "Top" rather than under the property names.
    ''' </summary>
    Public Property UpBottom() As Double
        Get
            lblName = "Up From Bottom"
            Return _Bottom
        End Get
        Set(ByVal value As Double)
            _Bottom = value
        End Set
    End Property

    Public Property DownTop() As Double
        Get
            lblName = "Down from Top"
            Return _Top
        End Get
        Set(ByVal value As Double)
            _Top = value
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

    Public Property Depth() As Double
        Get
            lblName = "Depth"
            Return _Depth
        End Get
        Set(ByVal value As Double)
            _Depth = value
        End Set
    End Property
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
    ''' The caption "Also Default" differs from both the property name and the stored key, so a UI
    ''' that shows lblName displays this text.
    ''' </summary>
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
