''' <summary>
''' Holds a reduced settings set: a layer name that defaults to "1TKHoles", plus cut, script and
''' default flags. SavesUB writes the five values and getSettings reads them back, under a section
''' named by the cabinet type followed by "Min". Both use the same key strings as the cam connector
''' class, so only the section name keeps their values apart in the shared settings file. Reading a
''' property sets lblName to its label.
''' </summary>
<Serializable()> _
Public Class Onlyminimum
    Public Name As String = "Min"
    ''' <summary>
    ''' Name has no spaces, so this stays "Min" and cabinet type "Wall" uses section "WallMin". Name
    ''' must be declared above this line for the initializer to see it.
    ''' </summary>
    Dim SettingName As String = Name.Replace(" ", "")


    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = ""
    Dim _Cut As Boolean = False


    Dim _LayerName As String = "1TKHoles"

    Dim _useScript As Boolean = False
    Dim _useDefault As Boolean = False
    Dim _ScriptName As String = "none"

    ''' <summary>
    ''' Writes five keys and returns True. The key strings, including "useDefalut", must match
    ''' getSettings exactly.
    ''' </summary>
    Public Function SavesUB(ByVal Cabtype) As Boolean

        'Save user settings Here

        XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True
    End Function


    ''' <summary>
    ''' Reads the same five keys, passing each field's current value along, and returns True as
    ''' Object.
    ''' </summary>
    Function getSettings(ByVal CabType)

        _Cut = XMLReadSetting(CabType & SettingName, "Cut", _Cut, xmlCabSettingsFile)
        _LayerName = XMLReadSetting(CabType & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        _useScript = XMLReadSetting(CabType & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        _useDefault = XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        _ScriptName = XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)

        Return True
    End Function
    ''' <summary>
    ''' Reading any property sets lblName to its label, for example "Layer Name" here.
    ''' </summary>
    Public Property LayerName As String
        Get
            lblName = "Layer Name"
            Return _LayerName
        End Get
        Set(ByVal value As String)
            _LayerName = value
        End Set
    End Property
    Public Property UseScript As Boolean
        Get
            lblName = "Use Script"
            Return _useScript

        End Get
        Set(ByVal value As Boolean)
            _useScript = value
        End Set
    End Property
    Public Property useDefault As Boolean
        Get
            lblName = "Also Default"
            Return _useDefault
        End Get
        Set(ByVal value As Boolean)
            _useDefault = value
        End Set
    End Property
    Public Property ScriptName As String
        Get
            lblName = "Script Name"
            Return _ScriptName


        End Get
        Set(ByVal value As String)
            _ScriptName = value
        End Set
    End Property
    Public Property Cut As Boolean
        Get
            lblName = "Cut"
            Return _Cut
        End Get
        Set(ByVal value As Boolean)
            _Cut = value
        End Set
    End Property
End Class
