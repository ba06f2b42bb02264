''' <summary>
''' Holds the settings for a blind dado part: a main layer name, a second layer name labelled for
''' bottom and top, depth, blind, width, allowance, a cut flag and a script choice. getSettings
''' loads each value from the shared cabinet XML settings file, under a section formed from the cab
''' type plus SettingName. SavesUB writes the values back under the same section and keys. Load
''' before reading the properties so that stored values replace the defaults, and save after
''' editing. Property getters set lblName as a side effect, giving the label of the last property
''' read.
''' </summary>
<Serializable()> _
Public Class BlindDado
    Public Name As String = "blind Dado"
    ''' <summary>
    ''' Relies on Name being initialised first. "blind Dado" becomes "blindDado", keeping the
    ''' lowercase b, so a cab type of "Wall" uses the section "WallblindDado".
    ''' </summary>
    Private SettingName As String = Name.Replace(" ", "")
    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = "BlindDados.jpg" ' Images for Ribbon Button

    Private _LayerName As String = "2Inside" ' must match Enumerator eCabinetPart 

    ''' <summary>
    ''' Saved and loaded under its own key, LayerNameBT, independent of _LayerName. Both start as
    ''' "2Inside", so the two name the same layer until one of them is changed.
    ''' </summary>
    Private _LayerNameBT As String = "2Inside" ' must match Enumerator eCabinetPart 

    Private _Depth As Double = 0.375
    Private _Blind As Double = 1.5
    ''' <summary>
    ''' Starts equal to _Depth at 0.375 but is saved and loaded separately, so changing one never
    ''' changes the other.
    ''' </summary>
    Private _Width As Double = 0.375
    Private _Allowance As Double = 0.02
    Private _useScript As Boolean = False
    Private _useDefault As Boolean = False
    Private _ScriptName As String = "none"
    Private _Cut As Boolean = True

    ''' <summary>
    ''' Writes all ten fields. Each key must match its counterpart in getSettings character for
    ''' character, or the next load will look up a different entry from the one written. Always
    ''' returns True, whatever the writes do.
    ''' </summary>
    Public Function SavesUB(ByVal Cabtype) As Boolean ' Sends Properties for the Part to Save
        modMyini.XMLWriteSettings(Cabtype & SettingName, "LayerName", _LayerName, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "LayerNameBT", _LayerNameBT, modMyini.xmlCabSettingsFile)

        modMyini.XMLWriteSettings(Cabtype & SettingName, "Depth", _Depth, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "Blind", _Blind, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "Width", _Width, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "Allowance", _Allowance, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, modMyini.xmlCabSettingsFile)
        Return True
    End Function

    ''' <summary>
    ''' Assigns each read result to its typed field in turn, passing the current value along with
    ''' the key. A stored value that does not convert raises an error after the earlier fields have
    ''' already changed. Returns True when it completes.
    ''' </summary>
    Public Function getSettings(ByVal CabType)
        _LayerName = modMyini.XMLReadSetting(CabType & SettingName, "LayerName", _LayerName, modMyini.xmlCabSettingsFile)
        _LayerNameBT = modMyini.XMLReadSetting(CabType & SettingName, "LayerNameBT", _LayerNameBT, modMyini.xmlCabSettingsFile)

        _Depth = modMyini.XMLReadSetting(CabType & SettingName, "Depth", _Depth, modMyini.xmlCabSettingsFile)
        _Blind = modMyini.XMLReadSetting(CabType & SettingName, "Blind", _Blind, modMyini.xmlCabSettingsFile)
        _Width = modMyini.XMLReadSetting(CabType & SettingName, "Width", _Width, modMyini.xmlCabSettingsFile)
        _Allowance = modMyini.XMLReadSetting(CabType & SettingName, "Allowance", _Allowance, modMyini.xmlCabSettingsFile)
        _Cut = modMyini.XMLReadSetting(CabType & SettingName, "Cut", _Cut, modMyini.xmlCabSettingsFile)
        _useScript = modMyini.XMLReadSetting(CabType & SettingName, "useScript", _useScript, modMyini.xmlCabSettingsFile)
        _useDefault = modMyini.XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, modMyini.xmlCabSettingsFile)
        _ScriptName = modMyini.XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, modMyini.xmlCabSettingsFile)

        Return True
    End Function

    Public Property LayerName() As String
        Get
            lblName = "Layer Name"
            Return _LayerName
        End Get
        Set(ByVal value As String)
            _LayerName = value
        End Set
    End Property

    Public Property LayerNameBT() As String
        Get
            ' The label spells out Bottom Top where the property name uses BT, so a caller
            ' displaying lblName shows the longer text.
            lblName = "Layer Name Bottom Top"
            Return _LayerNameBT
        End Get
        Set(ByVal value As String)
            _LayerNameBT = value
        End Set
    End Property

    Public Property Blind() As Double
        Get
            lblName = "Blind"
            Return _Blind
        End Get
        Set(ByVal value As Double)
            _Blind = value
        End Set
    End Property

    Public Property Width() As Double
        Get
            lblName = "Width"
            Return _Width
        End Get
        Set(ByVal value As Double)
            _Width = value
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

    Public Property Allowance() As Double
        Get
            lblName = "Allowance"
            Return _Allowance
        End Get
        Set(ByVal value As Double)
            _Allowance = value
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
End Class
