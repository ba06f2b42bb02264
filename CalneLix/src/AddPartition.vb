''' <summary>
''' Holds the adjustable values for one cabinet part (cut and dado flags, layer, blind, depth,
''' allowance and script choice) and moves them to and from the shared cabinet XML settings file.
''' getSettings and SavesUB both name the section as the cab type followed by SettingName, and both
''' use one key per field, so values saved for one cab type are read back only for that cab type.
''' Call getSettings before reading the properties so that stored values replace the field defaults,
''' and call SavesUB after editing them. Each property getter also sets lblName, so lblName holds
''' the label of the last property read.
''' </summary>
<Serializable()> _
Public Class AddPartition
    Public Name As String = "Add Partition"
    ''' <summary>
    ''' Computed once at construction from Name, so Name must be initialised above this line, or
    ''' Replace would run on Nothing and throw. "Add Partition" gives "AddPartition", so a cab type
    ''' of "Base" uses the section "BaseAddPartition". Changing Name later leaves the section
    ''' unchanged.
    ''' </summary>
    Private SettingName As String = Name.Replace(" ", "")
    ''' <summary>
    ''' Filled by the property getters rather than by callers, and stays empty until a property is
    ''' first read.
    ''' </summary>
    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = ""  '***** add images to the Application Resource list or suffer the consequences.!!!
    Private _Cut As Boolean = True
    Private _AddDados As Boolean = False

    Private _Depth As Double = 0.375     ' Parition Depth
    Private _Blind As Double = 1.5 ' PartitionExtension
    Private _LayerName As String = "2Inside" ' must match Enumerator eCabinetPart 
    Private _Allowance As Double = 0.03
    Private _useScript As Boolean = False
    Private _useDefault As Boolean = False
    Private _ScriptName As String = "none"

    ''' <summary>
    ''' Writes every field under the cab type's section. Each key string here must stay identical to
    ''' the matching one in getSettings, or a load will look up a different entry from the one
    ''' saved. The method always returns True, so its result signals nothing.
    ''' </summary>
    Public Function SavesUB(ByVal Cabtype) As Boolean ' Sends Properties for the Part to Save
        modMyini.XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "LayerName", _LayerName, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "AddDados", _AddDados, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "Blind", _Blind, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "Depth", _Depth, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "Allowance", _Allowance, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault, modMyini.xmlCabSettingsFile)
        modMyini.XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, modMyini.xmlCabSettingsFile)
        Return True
    End Function

    ''' <summary>
    ''' Reads each field in turn, passing its current value with the key, and assigns the result
    ''' straight to the typed field. A stored entry that cannot convert to Boolean, Double or String
    ''' raises a cast error partway through, and the fields before it are already changed. Returns
    ''' True when it completes.
    ''' </summary>
    Public Function getSettings(ByVal CabType)
        _Cut = modMyini.XMLReadSetting(CabType & SettingName, "Cut", _Cut, modMyini.xmlCabSettingsFile)
        _LayerName = modMyini.XMLReadSetting(CabType & SettingName, "LayerName", _LayerName, modMyini.xmlCabSettingsFile)
        _AddDados = modMyini.XMLReadSetting(CabType & SettingName, "AddDados", _AddDados, modMyini.xmlCabSettingsFile)
        _Blind = modMyini.XMLReadSetting(CabType & SettingName, "Blind", _Blind, modMyini.xmlCabSettingsFile)
        _Depth = modMyini.XMLReadSetting(CabType & SettingName, "Depth", _Depth, modMyini.xmlCabSettingsFile)
        _Allowance = modMyini.XMLReadSetting(CabType & SettingName, "Allowance", _Allowance, modMyini.xmlCabSettingsFile)
        _useScript = modMyini.XMLReadSetting(CabType & SettingName, "useScript", _useScript, modMyini.xmlCabSettingsFile)
        _useDefault = modMyini.XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, modMyini.xmlCabSettingsFile)
        _ScriptName = modMyini.XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, modMyini.xmlCabSettingsFile)
        Return True
    End Function

    Public Property AddDados() As Boolean
        Get
            ' Every getter records its display label before returning, so a caller building a
            ' property list can read lblName right after the getter. Setters leave lblName
            ' untouched.
            lblName = ("Add Dados")
            Return _AddDados
        End Get
        Set(ByVal value As Boolean)
            _AddDados = value
        End Set
    End Property
    Public Property LayerName() As String
        Get
            lblName = ("Layer Name")
            Return _LayerName
        End Get
        Set(ByVal value As String)
            _LayerName = value
        End Set
    End Property

    Public Property Blind() As Double
        Get
            lblName = ("Blind")
            Return _Blind
        End Get
        Set(ByVal value As Double)
            _Blind = value
        End Set
    End Property

    Public Property Depth() As Double
        Get
            lblName = ("Depth")
            Return _Depth
        End Get
        Set(ByVal value As Double)
            _Depth = value
        End Set
    End Property

    Public Property Allowance() As Double
        Get
            lblName = ("Allowance")
            Return _Allowance
        End Get
        Set(ByVal value As Double)
            _Allowance = value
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
