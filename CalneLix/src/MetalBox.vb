''' <summary>
''' Keeps the drawer metal box settings for one cabinet type: a width reduction, a cut flag, hole
''' settings with layer, depth and diameter, optional back holes, and script options. SavesUB writes
''' fifteen values to the cabinet settings XML file and getSettings reads the same fifteen back,
''' under a section made of the cabinet type and SettingName. Property getters return the fields and
''' also set lblName to a display label. Depth and Diameter expose Double fields as strings.
''' </summary>
<Serializable>
Public Class MetalBox
    Public Name As String = "Drawer MetalBox"
    ''' <summary>
    ''' "Drawer MetalBox" loses its space to become "DrawerMetalBox". Name must stay declared above
    ''' this line because initializers run top to bottom, and Replace on an unset Name would throw.
    ''' </summary>
    Dim SettingName As String = Name.Replace(" ", "")
    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = ""

    ''' <summary>
    ''' Key names don't always match property names: AddBackHoles is written as "AddBackHole" and
    ''' BackSpacing as "BackHoleSpace". Changing any key string here needs the same change in
    ''' getSettings, or files already saved stop supplying that value. Returns True in every case.
    ''' </summary>
    Public Function SavesUB(Cabtype) As Boolean
        Call XMLWriteSettings(Cabtype & SettingName, "LessWidth", _LessWidth, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "AddHoles", _AddHoles, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "Depth", _Depth, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "Diameter", _Diameter, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "InsetFormEdge", _InsetFormEdge, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "DistanceFromBack", _DistanceFromBack, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "DistanceBetween", _DistanceBetween, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "AddBackHole", _AddBackHoles, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "BackHoleUp", _BackHoleUp, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "BackHoleSpace", _BackHoleSpace, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True
    End Function
    ''' <summary>
    ''' The current field goes in as the third argument, so a freshly built object passes its
    ''' declared defaults, for example 0.6 for LessWidth and 0.18 for InsetFormEdge. Depth and
    ''' Diameter are read straight into their Double fields, not through their string properties.
    ''' </summary>
    Public Function getSettings(CabType)

        _LessWidth = XMLReadSetting(CabType & SettingName, "LessWidth", _LessWidth, xmlCabSettingsFile)
        _Cut = XMLReadSetting(CabType & SettingName, "Cut", _Cut, xmlCabSettingsFile)
        _AddHoles = XMLReadSetting(CabType & SettingName, "AddHoles", _AddHoles, xmlCabSettingsFile)
        _LayerName = XMLReadSetting(CabType & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        _Depth = XMLReadSetting(CabType & SettingName, "Depth", _Depth, xmlCabSettingsFile)
        _Diameter = XMLReadSetting(CabType & SettingName, "Diameter", _Diameter, xmlCabSettingsFile)
        _InsetFormEdge = XMLReadSetting(CabType & SettingName, "InsetFormEdge", _InsetFormEdge, xmlCabSettingsFile)
        _DistanceFromBack = XMLReadSetting(CabType & SettingName, "DistanceFromBack", _DistanceFromBack, xmlCabSettingsFile)
        _DistanceBetween = XMLReadSetting(CabType & SettingName, "DistanceBetween", _DistanceBetween, xmlCabSettingsFile)
        _AddBackHoles = XMLReadSetting(CabType & SettingName, "AddBackHole", _AddBackHoles, xmlCabSettingsFile)
        _BackHoleUp = XMLReadSetting(CabType & SettingName, "BackHoleUp", _BackHoleUp, xmlCabSettingsFile)
        _BackHoleSpace = XMLReadSetting(CabType & SettingName, "BackHoleSpace", _BackHoleSpace, xmlCabSettingsFile)
        _useScript = XMLReadSetting(CabType & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        _useDefault = XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        _ScriptName = XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True
    End Function
    Private _LessWidth As Double = 0.6
    Public Property LessWidth() As Double
        Get
            lblName = "Less Width"
            Return _LessWidth
        End Get
        Set(ByVal value As Double)
            _LessWidth = value
        End Set
    End Property
    Private _AddHoles As Boolean = False
    Public Property AddHoles() As Boolean
        Get
            lblName = "Add Holes"
            Return _AddHoles
        End Get
        Set(ByVal value As Boolean)
            _AddHoles = value
        End Set
    End Property
    Private _LayerName As String = "0Drill5mm"
    Public Property LayerName() As String
        Get
            lblName = "LayerName"
            Return _LayerName
        End Get
        Set(ByVal value As String)
            _LayerName = value
        End Set
    End Property
    Private _Depth As Double = 0.5
    ''' <summary>
    ''' The property type is String while the field is Double, so VB converts on each access. The
    ''' getter turns 0.5 into "0.5", and the setter turns the given text back into a number, which
    ''' throws for text that isn't numeric.
    ''' </summary>
    Public Property Depth() As String
        Get
            lblName = "Depth"
            Return _Depth
        End Get
        Set(ByVal value As String)
            _Depth = value
        End Set
    End Property
    ''' <summary>
    ''' 5 / 25.4 is about 0.19685, which Math.Round to three places makes 0.197. Like Depth, it is
    ''' exposed through a String property.
    ''' </summary>
    Private _Diameter As Double = Math.Round((5 / 25.4), 3)
    Public Property Diameter() As String
        Get
            lblName = "Diameter"
            Return _Diameter
        End Get
        Set(ByVal value As String)
            _Diameter = value
        End Set
    End Property
    Private _InsetFormEdge As Double = 0.18
    Public Property InsetFormEdge() As Double
        Get
            lblName = "Inset From Edge"
            Return _InsetFormEdge
        End Get
        Set(ByVal value As Double)
            _InsetFormEdge = value
        End Set
    End Property
    Private _DistanceFromBack As Double = 2
    Public Property DistanceFromBack() As Double
        Get
            lblName = "Distance From Back"
            Return _DistanceFromBack
        End Get
        Set(ByVal value As Double)
            _DistanceFromBack = value
        End Set
    End Property
    Private _DistanceBetween As Double = 1.26
    Public Property DistanceBetween() As Double
        Get
            lblName = "Distance Between"
            Return _DistanceBetween
        End Get
        Set(ByVal value As Double)
            _DistanceBetween = value
        End Set
    End Property
    Private _AddBackHoles As Boolean = False
    Public Property AddBackHoles() As Boolean
        Get
            lblName = "Add Back Holes"
            Return _AddBackHoles
        End Get
        Set(ByVal value As Boolean)
            _AddBackHoles = value
        End Set
    End Property
    ''' <summary>
    ''' Saved under the key "BackHoleUp" with a default of 1, and shown with the label "Up from
    ''' Bottom".
    ''' </summary>
    Private _BackHoleUp As Double = 1
    Public Property BackHoleUp() As Double
        Get
            lblName = "Up from Bottom"
            Return _BackHoleUp
        End Get
        Set(ByVal value As Double)
            _BackHoleUp = value
        End Set
    End Property
    Private _BackHoleSpace As Double = 1.25
    ''' <summary>
    ''' Named BackSpacing but backed by _BackHoleSpace and stored under "BackHoleSpace", so code and
    ''' XML refer to it by different names.
    ''' </summary>
    Public Property BackSpacing() As Double
        Get
            lblName = "Back Spacing"
            Return _BackHoleSpace
        End Get
        Set(ByVal value As Double)
            _BackHoleSpace = value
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
    ''' <summary>
    ''' Defaults to False here, unlike the Cut fields of the other two classes, which start True.
    ''' Cut therefore reads False until a saved setting or a caller sets it.
    ''' </summary>
    Private _Cut As Boolean = False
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
