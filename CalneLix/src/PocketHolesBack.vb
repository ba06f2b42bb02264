''' <summary>
''' Keeps the back pocket-hole settings for one cabinet type: a Cut flag, a layer name, inset,
''' length, corner inset and spacing amounts, placement flags for sides and top/bottom, and script
''' options. The constructor sets defaults and derives SettingName from Name. SavesUB and
''' getSettings then write and read every field in the XML cabinet settings file under the section
''' Cabtype &amp; SettingName, using matching key names, and each property getter writes a display
''' label into lblName before returning its field.
''' </summary>
<Serializable()>
Public Class PocketHolesBack
    Public Name As String
    ''' <summary>
    ''' Section suffix built once from Name in the constructor; if Name's text changed, the section
    ''' would change too and values saved under the old one would no longer be read.
    ''' </summary>
    Private SettingName As String
    Public lblName As String
    Public HasButton As Boolean
    Public Images As String
    Private _Cut As Boolean
    Private _LayerName As String
    Private _Inset As Double
    Private _Length As Double
    Private _CornerInset As Double
    Private _Spacing As Double
    Private _Onsides As Boolean
    Private _OnTopBottom As Boolean
    Private _useScript As Boolean
    Private _useDefault As Boolean
    Private _ScriptName As String

    Public Sub New()
        Name = "Pocket holes Backs"
        ' Removing spaces turns "Pocket holes Backs" into "PocketholesBacks", so a Cabtype of
        ' "Base" uses the section "BasePocketholesBacks".
        SettingName = Name.Replace(" ", "")
        lblName = ""
        HasButton = True
        Images = ""

        _Cut = False
        _LayerName = "1OnLine"
        _Inset = 0.375
        _Length = 3
        _CornerInset = 3.5
        _Spacing = 8
        _Onsides = False
        _OnTopBottom = False
        _useScript = False
        _useDefault = False
        _ScriptName = "none"
    End Sub
    ''' <summary>
    ''' Writes every field under Cabtype &amp; SettingName. Cut is written last here but read in the
    ''' middle of getSettings; the order does not matter because each value is addressed by its own
    ''' key.
    ''' </summary>
    Public Function SavesUB(Cabtype) As Boolean


        XMLWriteSettings(Cabtype & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Inset", _Inset, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Length", _Length, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "CornerInset", _CornerInset, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Spacing", _Spacing, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Spacing", _Spacing, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Onsides", _Onsides, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "OnTopBottom", _OnTopBottom, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        ' The key "useDefalut" is spelled this way in both SavesUB and getSettings; files written
        ' by this method hold that exact key, so the two spellings must change together or not at
        ' all.
        XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut, xmlCabSettingsFile)

        Return True
    End Function
    ''' <summary>
    ''' Reads each key back into its field, passing the field's current value as the default
    ''' argument, so right after construction those are the constructor's values. With no return
    ''' type declared, the True it returns is an Object.
    ''' </summary>
    Public Function getSettings(CabType)

        _LayerName = XMLReadSetting(CabType & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        _Inset = XMLReadSetting(CabType & SettingName, "Inset", _Inset, xmlCabSettingsFile)
        _Length = XMLReadSetting(CabType & SettingName, "Length", _Length, xmlCabSettingsFile)
        _CornerInset = XMLReadSetting(CabType & SettingName, "CornerInset", _CornerInset, xmlCabSettingsFile)
        _Spacing = XMLReadSetting(CabType & SettingName, "Spacing", _Spacing, xmlCabSettingsFile)
        _Onsides = XMLReadSetting(CabType & SettingName, "Onsides", _Onsides, xmlCabSettingsFile)
        _OnTopBottom = XMLReadSetting(CabType & SettingName, "OnTopBottom", _OnTopBottom, xmlCabSettingsFile)
        ' Cut is read with its current field value as its default argument, like the other reads.
        _Cut = XMLReadSetting(CabType & SettingName, "Cut", _Cut, xmlCabSettingsFile)
        _useScript = XMLReadSetting(CabType & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        _useDefault = XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        _ScriptName = XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True
    End Function

    Public Property LayerName() As String
        Get
            lblName = "Layer Name"
            Return _LayerName
        End Get
        Set(value As String)
            _LayerName = value
        End Set
    End Property

    Public Property Inset() As Double
        Get
            lblName = "Inset"
            Return _Inset
        End Get
        Set(value As Double)
            _Inset = value
        End Set
    End Property

    Public Property Length() As Double
        Get
            lblName = "Length"
            Return _Length
        End Get
        Set(value As Double)
            _Length = value
        End Set
    End Property

    Public Property CornerInset() As Double
        Get
            lblName = "Corner inset"
            Return _CornerInset
        End Get
        Set(value As Double)
            _CornerInset = value
        End Set
    End Property
    ''' <summary>
    ''' Space exposes _Spacing, which is saved and read under the key "Spacing", so the property
    ''' name, the label "Space" and the key differ in form.
    ''' </summary>
    Public Property Space() As Double
        Get
            lblName = "Space"
            Return _Spacing
        End Get
        Set(value As Double)
            _Spacing = value
        End Set
    End Property
    Public Property OnTopBottom() As Boolean
        Get
            lblName = "On Top Bottom"
            Return _OnTopBottom
        End Get
        Set(value As Boolean)
            _OnTopBottom = value
        End Set
    End Property
    Public Property OnSides() As Boolean
        Get
            lblName = "On Sides"
            Return _Onsides
        End Get
        Set(value As Boolean)
            _Onsides = value
        End Set
    End Property

    ''' <summary>
    ''' UseScript, useDefault and ScriptName are only stored, saved and loaded in this class;
    ''' nothing here acts on them.
    ''' </summary>
    Public Property UseScript() As Boolean
        Get
            lblName = "Use Script"
            Return _useScript
        End Get
        Set(value As Boolean)
            _useScript = value
        End Set
    End Property
    Public Property useDefault() As Boolean
        Get
            lblName = "Also Default"
            Return _useDefault
        End Get
        Set(value As Boolean)
            _useDefault = value
        End Set
    End Property
    Public Property ScriptName() As String
        Get
            lblName = "Script Name"
            Return _ScriptName
        End Get
        Set(value As String)
            _ScriptName = value
        End Set
    End Property

    Public Property Cut() As Boolean
        Get
            lblName = "Cut"
            Return _Cut
        End Get
        Set(value As Boolean)
            _Cut = value
        End Set
    End Property

End Class
