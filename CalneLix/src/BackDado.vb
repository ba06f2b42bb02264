''' <summary>
''' Holds the settings for a back dado: side and back layer names, depth, width, inset, allowance,
''' and flags for cutting, full dado and scripting. SavesUB writes eleven keys and getSettings reads
''' the same eleven keys back, both under a section made of the cabinet type followed by
''' SettingName, so the key text on both sides must match. Each property getter also records its
''' display label in lblName.
''' </summary>
<Serializable()>
Public Class BackDado
    Public Name As String = "Back Dado"
    ''' <summary>
    ''' Field initializers run in declaration order, so Name is already set here and "Back Dado"
    ''' becomes "BackDado". Changing Name afterwards does not update this section suffix.
    ''' </summary>
    Dim SettingName As String = Name.Replace(" ", "")
    ''' <summary>
    ''' Every property getter overwrites this with its own label, so it holds the label of whichever
    ''' property was read last.
    ''' </summary>
    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = "BackDados.jpg"
    ''' <summary>
    ''' These initial values stand until getSettings overwrites them with what is read for a cabinet
    ''' type.
    ''' </summary>
    Private _LayerName As String = "2Inside"
    Private _LayerNameBack As String = "2Inside"
    Private _Depth As Double = 0.375
    Private _Width As Double = 0.375
    Private _Inset As Double = 0.375
    Private _Allowance As Double = 0.02
    Private _Cut As Boolean = True
    Private _FullDado As Boolean = False
    Private _useScript As Boolean = False
    Private _useDefault As Boolean = False
    Private _ScriptName As String = "none"

    ''' <summary>
    ''' Writes every field under the section Cabtype &amp; SettingName, so a Cabtype of "Base" gives
    ''' "BaseBackDado". Cabtype is untyped and &amp; turns it into text. Returns True without
    ''' checking any of the writes.
    ''' </summary>
    Function SavesUB(Cabtype) As Boolean
        XMLWriteSettings(Cabtype & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "LayerNameBack", _LayerNameBack, xmlCabSettingsFile)

        XMLWriteSettings(Cabtype & SettingName, "Depth", _Depth, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Width", _Width, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Inset", _Inset, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Allowance", _Allowance, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        ' The key is spelled "useDefalut" here and in getSettings. Both spellings must stay
        ' identical or a saved value is not read back under the other name.
        XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "FullDado", _FullDado, xmlCabSettingsFile)
        Return True
    End Function
    ''' <summary>
    ''' Reads the same section and keys as SavesUB back into the fields, passing each field's
    ''' current value as the default argument. It is declared As Object but only ever returns True.
    ''' </summary>
    Function getSettings(CabType) As Object
        _LayerName = XMLReadSetting(CabType & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        _LayerNameBack = XMLReadSetting(CabType & SettingName, "LayerNameBack", _LayerNameBack, xmlCabSettingsFile)

        _Depth = XMLReadSetting(CabType & SettingName, "Depth", _Depth, xmlCabSettingsFile)
        _Width = XMLReadSetting(CabType & SettingName, "Width", _Width, xmlCabSettingsFile)
        _Inset = XMLReadSetting(CabType & SettingName, "Inset", _Inset, xmlCabSettingsFile)
        _Allowance = XMLReadSetting(CabType & SettingName, "Allowance", _Allowance, xmlCabSettingsFile)
        _Cut = XMLReadSetting(CabType & SettingName, "Cut", _Cut, xmlCabSettingsFile)
        _useScript = XMLReadSetting(CabType & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        _useDefault = XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        _ScriptName = XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        _FullDado = XMLReadSetting(CabType & SettingName, "FullDado", _FullDado, xmlCabSettingsFile)
        Return True
    End Function
    Property LayerName As String
        Get
            ' The getter sets lblName as a side effect. A caller that wants the label must read
            ' lblName after reading the property, not before.
            lblName = "Layer Name Sides"
            Return _LayerName
        End Get
        Set(value As String)
            ' Setters store the value as given, with no range or empty check.
            _LayerName = value
        End Set
    End Property
    Property LayerNameBack As String
        Get
            lblName = "Layer Name Back"
            Return _LayerNameBack
        End Get
        Set(value As String)
            _LayerNameBack = value
        End Set
    End Property

    Property Width As Double
        Get
            lblName = "Width"
            Return _Width
        End Get
        Set(value As Double)
            _Width = value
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
    Property Inset As Double
        Get
            lblName = "Inset"
            Return _Inset
        End Get
        Set(value As Double)
            _Inset = value
        End Set
    End Property
    Property Allowance As Double
        Get
            lblName = "Allowance"
            Return _Allowance
        End Get
        Set(value As Double)
            _Allowance = value
        End Set
    End Property
    Property FullDado As Boolean
        Get
            lblName = "Full Dado"
            Return _FullDado
        End Get
        Set(value As Boolean)
            _FullDado = value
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
