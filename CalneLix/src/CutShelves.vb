''' <summary>
''' Holds shelf-cutting settings: a cut flag, a spacing labelled Space Between, a front clearance, a
''' side clearance and a script choice. getSettings and SavesUB read and write every field in the
''' shared cabinet XML settings file, using one key per field. The section is named from the cab
''' type plus SettingName, so "Base" gives "BaseCutShelves". Load before reading the properties, and
''' save after editing them. Each getter also sets lblName to that property's display label.
''' </summary>
<Serializable()> _
Public Class CutShelves
    Public Name As String = "Cut Shelves"
    Private SettingName As String = Name.Replace(" ", "")
    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = "CutShelves.jpg" ' Images for Ribbon Button
    Private _Cut As Boolean = True
    Private _Space As Double = 12
    Private _FromFront As Double = 1.25
    Private _SideClear As Double = 0.03
    Private _useScript As Boolean = False
    Private _useDefault As Boolean = False
    Private _ScriptName As String = "none"
    ''' <summary>
    ''' This part has no layer field, so only seven keys are written. Each key matches the one read
    ''' in getSettings. Always returns True.
    ''' </summary>
    Public Function SavesUB(ByVal Cabtype) As Boolean ' Sends Properties for the Part to Save
        modMyini.XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut, modMyini.xmlCabSettingsFile)

        modMyini.XMLWriteSettings(Cabtype & SettingName, "Space", _Space, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "FromFront", _FromFront, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "SideClear", _SideClear, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, modMyini.xmlCabSettingsFile)
        Return True
    End Function
    ''' <summary>
    ''' Reads the seven fields back from the same section, passing each current value with its key
    ''' and assigning the result to the typed field. An entry that cannot convert stops the load
    ''' partway, with the earlier fields already updated.
    ''' </summary>
    Public Function getSettings(ByVal CabType)
        _Cut = modMyini.XMLReadSetting(CabType & SettingName, "Cut", _Cut, modMyini.xmlCabSettingsFile)
        _Space = modMyini.XMLReadSetting(CabType & SettingName, "Space", _Space, modMyini.xmlCabSettingsFile)
        _FromFront = modMyini.XMLReadSetting(CabType & SettingName, "FromFront", _FromFront, modMyini.xmlCabSettingsFile)
        _SideClear = modMyini.XMLReadSetting(CabType & SettingName, "SideClear", _SideClear, modMyini.xmlCabSettingsFile)
        _useScript = modMyini.XMLReadSetting(CabType & SettingName, "useScript", _useScript, modMyini.xmlCabSettingsFile)
        _useDefault = modMyini.XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, modMyini.xmlCabSettingsFile)
        _ScriptName = modMyini.XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, modMyini.xmlCabSettingsFile)
        Return True
    End Function
    Public Property Space() As Double
        Get
            ' The label differs from the property name: Space shows as Space Between, and
            ' FromFront below shows as Depth Clearance. Anything that matches on lblName must use
            ' these label texts.
            lblName = ("Space Between")
            Return _Space
        End Get
        Set(ByVal value As Double)
            _Space = value
        End Set
    End Property

    Public Property FromFront() As Double
        Get
            lblName = ("Depth Clearance")
            Return _FromFront
        End Get
        Set(ByVal value As Double)
            _FromFront = value
        End Set
    End Property

    Public Property SideClear() As Double
        Get
            lblName = ("Side Clearance")
            Return _SideClear
        End Get
        Set(ByVal value As Double)
            _SideClear = value
        End Set
    End Property

    Public Property UseScript() As Boolean
        Get
            lblName = ("Use Script")
            Return _useScript
        End Get
        Set(ByVal value As Boolean)
            _useScript = value
        End Set
    End Property

    Public Property useDefault() As Boolean
        Get
            lblName = ("Also Default")
            Return _useDefault
        End Get
        Set(ByVal value As Boolean)
            _useDefault = value
        End Set
    End Property

    Public Property ScriptName() As String
        Get
            lblName = ("Script Name")
            Return _ScriptName
        End Get
        Set(ByVal value As String)
            _ScriptName = value
        End Set
    End Property
    Public Property Cut() As Boolean
        Get
            lblName = ("Cut")
            Return _Cut
        End Get
        Set(ByVal value As Boolean)
            _Cut = value
        End Set
    End Property

End Class
