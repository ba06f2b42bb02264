''' <summary>
''' Holds drawer hole settings (layer, depth, hole diameter, a stretcher value and script flags) and
''' saves and loads them per cabinet type under the section cabinet type plus "DrawerHoles". SavesUB
''' and getSettings use the same eight keys, and each property getter sets lblName to that
''' property's label.
''' </summary>
<Serializable()>
Public Class DrawerHoles
    Public Name As String = "Drawer Holes"
    ''' <summary>
    ''' Built from Name at construction, giving "DrawerHoles". A later change to Name leaves it as
    ''' it was.
    ''' </summary>
    Dim SettingName As String = Name.Replace(" ", "")
    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = ""

    Private _Cut As Boolean = True
    Private _LayerName As String = "0Drill5mm"
    Private _Depth As Double = 0.5
    ''' <summary>
    ''' 5 divided by 25.4 (millimetres per inch) is 0.19685, which rounds to 0.2 at two places, so
    ''' the default diameter is held in inches.
    ''' </summary>
    Private _Diameter As Double = Math.Round(5 / 25.4, 2)

    ''' <summary>
    ''' The only Integer setting here, so any value read back into it is held as a whole number.
    ''' </summary>
    Private _Stretcher As Integer = 0


    Private _useScript As Boolean = False
    Private _useDefault As Boolean = False
    Private _ScriptName As String = "none"

    ''' <summary>
    ''' Writes all eight fields under Cabtype &amp; SettingName, for example "Base" gives
    ''' "BaseDrawerHoles". Returns True unconditionally.
    ''' </summary>
    Function SavesUB(Cabtype) As Boolean
        XMLWriteSettings(Cabtype & SettingName, "Depth", _Depth, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut, xmlCabSettingsFile)

        XMLWriteSettings(Cabtype & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Diameter", _Diameter, xmlCabSettingsFile)

        XMLWriteSettings(Cabtype & SettingName, "Stretcher", _Stretcher, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        ' "useDefalut" must match the key used in getSettings exactly for this value to load.
        XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)

        Return True
    End Function
    ''' <summary>
    ''' Mirrors SavesUB key for key, passing each current field value as the default argument.
    ''' Returns True regardless of what is read.
    ''' </summary>
    Function getSettings(CabType) As Object
        _Depth = XMLReadSetting(CabType & SettingName, "Depth", _Depth, xmlCabSettingsFile)
        _Cut = XMLReadSetting(CabType & SettingName, "Cut", _Cut, xmlCabSettingsFile)

        _LayerName = XMLReadSetting(CabType & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        _Diameter = XMLReadSetting(CabType & SettingName, "Diameter", _Diameter, xmlCabSettingsFile)

        _Stretcher = XMLReadSetting(CabType & SettingName, "Stretcher", _Stretcher, xmlCabSettingsFile)
        _useScript = XMLReadSetting(CabType & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        _useDefault = XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        _ScriptName = XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True
    End Function
    Property LayerName As String
        Get
            ' Reading any property replaces lblName, so the label must be read right after its
            ' property.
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
    Property Diameter As Double
        Get
            lblName = "Diameter"
            Return _Diameter
        End Get
        Set(value As Double)
            _Diameter = value
        End Set
    End Property

    ''' <summary>
    ''' The setter takes any Integer, with no check on range or sign.
    ''' </summary>
    Property Stretcher As Integer
        Get
            lblName = "Stretcher"
            Return _Stretcher
        End Get
        Set(value As Integer)
            _Stretcher = value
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
