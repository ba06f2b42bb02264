''' <summary>
''' Holds the drilling settings for a cam connector: a cam hole with its layer, diameter, depth,
''' edge inset, front/back inset and spacing, a peg hole with its layer, diameter, depth and inset,
''' plus cut, script and default flags. SavesUB writes every field to xmlCabSettingsFile and
''' getSettings reads each one back, both under a section named by the cabinet type followed by
''' SettingName. The two methods must use the same section and keys for values to round-trip. Every
''' property getter also sets lblName to a display label, so lblName names whichever property was
''' read last.
''' </summary>
<Serializable()> _
Public Class CamConector
    Public Name As String = "Cam Connector"
    ''' <summary>
    ''' Built from Name when the instance is created, giving "CamConnector", so cabinet type "Base"
    ''' uses section "BaseCamConnector". Name must be declared first, because field initializers run
    ''' in declaration order. A later change to Name does not update this value.
    ''' </summary>
    Dim SettingName As String = Name.Replace(" ", "")


    ''' <summary>
    ''' Label of the most recently read property. Every getter below overwrites it, so read the
    ''' property first and lblName after it.
    ''' </summary>
    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = "CamHoles.jpg"
    Dim _Cut As Boolean = False

    Dim _LayerName As String = "0Drill8mm"
    Dim _CamHoleDiameter As Double = 0.315
    Dim _CamHoleDepth As Double = 0.375
    Dim _EdgeInset As Double = 0.625
    Dim _FrontBackInst As Double = 1.5
    Dim _Spacing As Double = 6

    Dim _LayerNamePeg As String = "0Drill5mm"
    Dim _PegHoleDiameter As String = 0.19
    Dim _PegHoleDepth As String = 0.5
    Dim _PegHoleInset As Double = 0.375

    Dim _useScript As Boolean = False
    Dim _useDefault As Boolean = False
    Dim _ScriptName As String = "none"


    ''' <summary>
    ''' Writes all fourteen fields under the section Cabtype &amp; SettingName. Cabtype is untyped
    ''' and is joined as text. Returns True once every write call has completed.
    ''' </summary>
    Public Function SavesUB(ByVal Cabtype) As Boolean

        'Save user settings Here

        XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        ' The key is spelled "useDefalut" here and in getSettings. Both sides must keep the
        ' identical string so that the value written is the one read back.
        XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "CamHoleDiameter", _CamHoleDiameter, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "CamHoleDepth", _CamHoleDepth, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "EdgeInset", _EdgeInset, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "FrontBackInst", _FrontBackInst, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Spacing", _Spacing, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "LayerNamePeg", _LayerNamePeg, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "PegHoleDiameter", _PegHoleDiameter, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "PegHoleDepth", _PegHoleDepth, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "PegHoleInset", _PegHoleInset, xmlCabSettingsFile)

        Return True
    End Function


    ''' <summary>
    ''' Mirror of SavesUB: reads the same fourteen keys from the same section and assigns each
    ''' field. Each call passes the field's current value as the third argument, which on a new
    ''' instance is its declared default. No return type is declared, so True is returned as Object.
    ''' </summary>
    Function getSettings(ByVal CabType)

        _Cut = XMLReadSetting(CabType & SettingName, "Cut", _Cut, xmlCabSettingsFile)
        _LayerName = XMLReadSetting(CabType & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        _useScript = XMLReadSetting(CabType & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        _useDefault = XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        _ScriptName = XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        _CamHoleDiameter = XMLReadSetting(CabType & SettingName, "CamHoleDiameter", _CamHoleDiameter, xmlCabSettingsFile)
        _CamHoleDepth = XMLReadSetting(CabType & SettingName, "CamHoleDepth", _CamHoleDepth, xmlCabSettingsFile)
        _EdgeInset = XMLReadSetting(CabType & SettingName, "EdgeInset", _EdgeInset, xmlCabSettingsFile)
        _FrontBackInst = XMLReadSetting(CabType & SettingName, "FrontBackInst", _FrontBackInst, xmlCabSettingsFile)
        _Spacing = XMLReadSetting(CabType & SettingName, "Spacing", _Spacing, xmlCabSettingsFile)
        _LayerNamePeg = XMLReadSetting(CabType & SettingName, "LayerNamePeg", _LayerNamePeg, xmlCabSettingsFile)
        _PegHoleDiameter = XMLReadSetting(CabType & SettingName, "PegHoleDiameter", _PegHoleDiameter, xmlCabSettingsFile)
        _PegHoleDepth = XMLReadSetting(CabType & SettingName, "PegHoleDepth", _PegHoleDepth, xmlCabSettingsFile)
        _PegHoleInset = XMLReadSetting(CabType & SettingName, "PegHoleInset", _PegHoleInset, xmlCabSettingsFile)

        Return True
    End Function
    ''' <summary>
    ''' Each property pairs a getter that also sets lblName with a setter that stores the value
    ''' unchecked. For example, reading LayerName on a new instance returns "0Drill8mm" and leaves
    ''' lblName as "Layer Name".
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
    Public Property CamHoleDiameter As Double
        Get
            lblName = "Cam Diameter"
            Return _CamHoleDiameter
        End Get
        Set(ByVal value As Double)
            _CamHoleDiameter = value
        End Set
    End Property
    Public Property CamHoleDepth As Double
        Get
            lblName = "Cam Depth"
            Return _CamHoleDepth
        End Get
        Set(ByVal value As Double)
            _CamHoleDepth = value
        End Set
    End Property
    Public Property EdgeInset As Double
        Get
            lblName = "Edge Inset"
            Return _EdgeInset
        End Get
        Set(ByVal value As Double)
            _EdgeInset = value
        End Set
    End Property
    Public Property FrontBackInst As Double
        Get
            lblName = "Front Back inset"
            Return _FrontBackInst
        End Get
        Set(ByVal value As Double)
            _FrontBackInst = value
        End Set
    End Property
    Public Property Spacing As Double
        Get
            lblName = "Spacing"
            Return _Spacing
        End Get
        Set(ByVal value As Double)
            _Spacing = value
        End Set
    End Property
    ''' <summary>
    ''' The peg-hole properties follow the cam-hole pattern but keep their own layer, which defaults
    ''' to "0Drill5mm".
    ''' </summary>
    Public Property LayerNamePeg As String
        Get
            lblName = "Peg Layername"
            Return _LayerNamePeg
        End Get
        Set(ByVal value As String)
            _LayerNamePeg = value
        End Set
    End Property
    Public Property PegHoleDiameter As Double
        Get
            lblName = "Peg Diameter"
            Return _PegHoleDiameter
        End Get
        Set(ByVal value As Double)
            _PegHoleDiameter = value
        End Set
    End Property
    Public Property PegHoleDepth As Double
        Get
            lblName = "Peg Depth"
            Return _PegHoleDepth
        End Get
        Set(ByVal value As Double)
            _PegHoleDepth = value
        End Set
    End Property
    Public Property PegHoleInset As Double
        Get
            lblName = "Peg Hole Inset"
            Return _PegHoleInset
        End Get
        Set(ByVal value As Double)
            _PegHoleInset = value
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
    ''' <summary>
    ''' The label "Also Default" differs from the property name, so code that reads lblName sees
    ''' this text and not the member name.
    ''' </summary>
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
