''' <summary>
''' Holds the back nailer's settings for one cabinet type and moves them to and from the shared
''' cabinet settings XML file. SavesUB writes seven values and getSettings reads the same seven
''' back. Both use a section named by the cabinet type followed by SettingName, and the same key
''' strings. The properties wrap the private fields, and each getter also stores a display label in
''' lblName. Call getSettings before reading the properties if the stored values are wanted rather
''' than the declared defaults.
''' </summary>
<Serializable>
Public Class BackNailer
    Public Name As String = "Back Nailer"
    ''' <summary>
    ''' Built from Name at construction, so "Back Nailer" gives "BackNailer". It relies on Name
    ''' being initialized first, since field initializers run in declaration order.
    ''' </summary>
    Dim SettingName As String = Name.Replace(" ", "")
    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = ""

    ''' <summary>
    ''' With a cabinet type of "Wall", every value goes under section "WallBackNailer". Returns True
    ''' whatever the writes do.
    ''' </summary>
    Public Function SavesUB(Cabtype) As Boolean
        Call XMLWriteSettings(Cabtype & SettingName, "Height", _Height, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "qty", _qty, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "AddWidth", _AddWidth, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True
    End Function
    ''' <summary>
    ''' Each read passes the field's current value as the third argument, so right after
    ''' construction that is the declared default, such as 5 for Height. The key strings must match
    ''' SavesUB exactly, including "useDefalut", or saved values won't load back.
    ''' </summary>
    Public Function getSettings(CabType)

        _Height = XMLReadSetting(CabType & SettingName, "Height", _Height, xmlCabSettingsFile)
        _qty = XMLReadSetting(CabType & SettingName, "qty", _qty, xmlCabSettingsFile)
        _AddWidth = XMLReadSetting(CabType & SettingName, "AddWidth", _AddWidth, xmlCabSettingsFile)
        _Cut = XMLReadSetting(CabType & SettingName, "Cut", _Cut, xmlCabSettingsFile)
        _useScript = XMLReadSetting(CabType & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        _useDefault = XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        _ScriptName = XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True
    End Function
    Private _Height As Double = 5
    Public Property height() As Double
        Get
            ' Reading any property overwrites lblName, so lblName names whichever property was
            ' read last and should be taken right after that read.
            lblName = "Height"
            Return _Height
        End Get
        Set(ByVal value As Double)
            _Height = value
        End Set
    End Property
    Private _qty As Integer = 2
    Public Property qty() As Integer
        Get
            lblName = "Quantity"
            Return _qty
        End Get
        Set(ByVal value As Integer)
            _qty = value
        End Set
    End Property
    Private _AddWidth As Double = 0
    Public Property AddWidth() As Double
        Get
            lblName = "Add width"
            Return _AddWidth
        End Get
        Set(ByVal value As Double)
            _AddWidth = value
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
    Private _useDefault As Boolean = False
    Public Property useDefault() As Boolean
        Get
            lblName = "Also Default"
            Return _useDefault
        End Get
        Set(ByVal value As Boolean)
            _useDefault = value
        End Set
    End Property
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
End Class
