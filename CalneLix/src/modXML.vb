''' <summary>
''' Two serializable settings holders, one for pilot holes and one for pocket holes on tops and
''' bottoms, keep per-cabinet-type machining values and persist them through XMLWriteSettings and
''' XMLReadSetting in xmlCabSettingsFile. Each class builds its section name from the cabinet type
''' joined to its Name with the spaces removed, then writes or reads one key per private field.
''' SavesUB and getSettings must use identical key strings for values to round-trip. The field
''' initializers hold the values until getSettings or a property setter replaces them. Every
''' property getter also writes a display label into lblName as a side effect.
''' </summary>
<Serializable()> _
Public Class PilotTopsBottom
    Public Name As String = "Pilot holes Tops Bottom"
    ''' <summary>
    ''' Initializers run top to bottom, so Name is already set here: "Pilot holes Tops Bottom"
    ''' becomes "PilotholesTopsBottom". This is computed once at construction, so assigning a new
    ''' Name later does not move the settings to a different section.
    ''' </summary>
    Private SettingName As String = Name.Replace(" ", "")
    ''' <summary>
    ''' Every property getter overwrites this with its own label, so it holds the label of the most
    ''' recently read property rather than any fixed text.
    ''' </summary>
    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = "Pilot Tops Bottom.jpg"
    ''' <summary>
    ''' The False here is not passed when Cut is read back; getSettings passes the literal True for
    ''' that key instead.
    ''' </summary>
    Private _Cut As Boolean = False
    Private _LayerName As String = "0Drill5mm"
    Private _Diameter As Double = 0.375
    Private _Depth As Double = 0.375
    Private _Inset As Double = 1.25
    Private _Spacing As Double = 8
    Private _UseEdgeHoles As Boolean = False
    Private _EdgeHoleLayer As String = "Drill8mm"
    Private _EdgeDepth As Double = 1
    Private _EdgeDiameter As Double = 0.375
    Private _useScript As Boolean = False
    Private _useDefault As Boolean = False
    Private _ScriptName As String = "none"

    ''' <summary>
    ''' The section is Cabtype &amp; SettingName, so a Cabtype of "Base" writes under
    ''' "BasePilotholesTopsBottom". Thirteen keys are written, one per private field. The bracketed
    ''' names are only escaped identifiers and refer to the same fields. The function returns True
    ''' unconditionally, whatever the writes did.
    ''' </summary>
    Public Function SavesUB(Cabtype) As Boolean
        XMLWriteSettings(Cabtype & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Diameter", [_Diameter], xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Inset", [_Inset], xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Spacing", [_Spacing], xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Depth", [_Depth], xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Cut", [_Cut], xmlCabSettingsFile)
        ' The stored key "Edge_Holes" differs from the property name UseEdgeHoles; getSettings
        ' reads the same spelling.
        XMLWriteSettings(Cabtype & SettingName, "Edge_Holes", [_UseEdgeHoles], xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "EdgeHoleLayer", _EdgeHoleLayer, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "EdgeDepth", [_EdgeDepth], xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "EdgeDiameter", [_EdgeDiameter], xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "useScript", [_useScript], xmlCabSettingsFile)
        ' The key is spelled "useDefalut" here and in getSettings; changing only one side would
        ' stop the saved value from being read back.
        XMLWriteSettings(Cabtype & SettingName, "useDefalut", [_useDefault], xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "ScriptName", [_ScriptName], xmlCabSettingsFile)
        Return True
    End Function
    ''' <summary>
    ''' Reads the same thirteen keys from the same section, passing each field's current value as
    ''' the third argument, except for Cut. It has no declared return type, so it returns an Object
    ''' holding True.
    ''' </summary>
    Public Function getSettings(CabType)
        _LayerName = XMLReadSetting(CabType & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        _Diameter = XMLReadSetting(CabType & SettingName, "Diameter", _Diameter, xmlCabSettingsFile)
        _Inset = XMLReadSetting(CabType & SettingName, "Inset", _Inset, xmlCabSettingsFile)
        _Spacing = XMLReadSetting(CabType & SettingName, "Spacing", _Spacing, xmlCabSettingsFile)
        _Depth = XMLReadSetting(CabType & SettingName, "Depth", _Depth, xmlCabSettingsFile)
        ' Unlike the other reads, this passes True rather than the field's current value.
        _Cut = XMLReadSetting(CabType & SettingName, "Cut", True, xmlCabSettingsFile)
        _UseEdgeHoles = XMLReadSetting(CabType & SettingName, "Edge_Holes", _UseEdgeHoles, xmlCabSettingsFile)
        _EdgeHoleLayer = XMLReadSetting(CabType & SettingName, "EdgeHoleLayer", _EdgeHoleLayer, xmlCabSettingsFile)
        _EdgeDepth = XMLReadSetting(CabType & SettingName, "EdgeDepth", _EdgeDepth, xmlCabSettingsFile)
        _EdgeDiameter = XMLReadSetting(CabType & SettingName, "EdgeDiameter", _EdgeDiameter, xmlCabSettingsFile)
        _useScript = XMLReadSetting(CabType & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        _useDefault = XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        _ScriptName = XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True
    End Function
    Public Property LayerName As String
        Get
            lblName = "Layer Name"
            Return _LayerName
        End Get
        Set(value As String)
            _LayerName = value
        End Set
    End Property
    Public Property Diameter As Double
        Get
            lblName = "Diameter"
            Return _Diameter
        End Get
        Set(value As Double)
            _Diameter = value
        End Set
    End Property
    Public Property Inset As Double
        Get
            lblName = "Inset"
            Return _Inset
        End Get
        Set(value As Double)
            _Inset = value
        End Set
    End Property
    ''' <summary>
    ''' The property is named Space, but it exposes _Spacing, and the value is stored under the key
    ''' "Spacing".
    ''' </summary>
    Public Property Space As Double
        Get
            lblName = "Space"
            Return _Spacing
        End Get
        Set(value As Double)
            _Spacing = value
        End Set
    End Property
    Public Property Depth As Double
        Get
            lblName = "Depth"
            Return _Depth
        End Get
        Set(value As Double)
            _Depth = value
        End Set
    End Property
    Public Property UseEdgeHoles As Boolean
        Get
            lblName = "Use Edge Hole"
            Return _UseEdgeHoles
        End Get
        Set(value As Boolean)
            _UseEdgeHoles = value
        End Set
    End Property
    Public Property EdgeLayerName As String
        Get
            lblName = "Edge Layer Name"
            Return _EdgeHoleLayer
        End Get
        Set(value As String)
            _EdgeHoleLayer = value
        End Set
    End Property
    Public Property EdgeDepth As Double
        Get
            lblName = "Edge Depth"
            Return _EdgeDepth
        End Get
        Set(value As Double)
            _EdgeDepth = value
        End Set
    End Property
    Public Property EdgeDiameter As Double
        Get
            lblName = "Edge Diameter"
            Return _EdgeDiameter
        End Get
        Set(value As Double)
            _EdgeDiameter = value
        End Set
    End Property
    Public Property UseScript As Boolean
        Get
            lblName = "Use Script"
            Return _useScript
        End Get
        Set(value As Boolean)
            _useScript = value
        End Set
    End Property
    ''' <summary>
    ''' The label shown for this flag is "Also Default", while its stored key is "useDefalut".
    ''' </summary>
    Public Property useDefault As Boolean
        Get
            lblName = "Also Default"
            Return _useDefault
        End Get
        Set(value As Boolean)
            _useDefault = value
        End Set
    End Property
    Public Property ScriptName As String
        Get
            lblName = "Script Name"
            Return _ScriptName
        End Get
        Set(value As String)
            _ScriptName = value
        End Set
    End Property
    Public Property Cut As Boolean
        Get
            lblName = "Cut"
            Return _Cut
        End Get
        Set(value As Boolean)
            _Cut = value
        End Set
    End Property
End Class
''' <summary>
''' Pocket-hole settings follow the same save, read and label pattern with nine keys. They have no
''' diameter, depth or edge-hole values, but add Length and CornerInset, and they have no image file
''' name.
''' </summary>
<Serializable()> _
Public Class PocketHolesTopsBottom
    Public Name As String = "Pocket holes Tops Bottom"
    ''' <summary>
    ''' With Name "Pocket holes Tops Bottom" this yields "PocketholesTopsBottom", so a Cabtype of
    ''' "Base" uses the section "BasePocketholesTopsBottom". Like the pilot class, it is fixed at
    ''' construction.
    ''' </summary>
    Private SettingName As String = Name.Replace(" ", "")
    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = ""
    Private _Cut As Boolean = False
    Private _LayerName As String = "1OnLine"
    Private _Inset As Double = 0.375
    Private _Length As Double = 3
    Private _CornerInset As Double = 3.5
    Private _Spacing As Double = 8
    Private _useScript As Boolean = False
    Private _useDefault As Boolean = False
    Private _ScriptName As String = "none"

    ''' <summary>
    ''' Writes nine keys, including "useDefalut" with that spelling and Cut last, and always returns
    ''' True.
    ''' </summary>
    Public Function SavesUB(Cabtype) As Boolean
        XMLWriteSettings(Cabtype & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Inset", [_Inset], xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Length", [_Length], xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "CornerInset", [_CornerInset], xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Spacing", [_Spacing], xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "useScript", [_useScript], xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "useDefalut", [_useDefault], xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "ScriptName", [_ScriptName], xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Cut", [_Cut], xmlCabSettingsFile)
        Return True
    End Function
    ''' <summary>
    ''' Reads the same nine keys, passing current field values as the third argument. Cut is the
    ''' exception and receives True, as in the pilot class. The function returns an Object holding
    ''' True.
    ''' </summary>
    Public Function getSettings(CabType)
        _LayerName = XMLReadSetting(CabType & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        _Inset = XMLReadSetting(CabType & SettingName, "Inset", _Inset, xmlCabSettingsFile)
        _Length = XMLReadSetting(CabType & SettingName, "Length", _Length, xmlCabSettingsFile)
        _CornerInset = XMLReadSetting(CabType & SettingName, "CornerInset", _CornerInset, xmlCabSettingsFile)
        _Spacing = XMLReadSetting(CabType & SettingName, "Spacing", _Spacing, xmlCabSettingsFile)
        _useScript = XMLReadSetting(CabType & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        _useDefault = XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        _ScriptName = XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        ' As in the pilot class, True is passed here in place of _Cut.
        _Cut = XMLReadSetting(CabType & SettingName, "Cut", True, xmlCabSettingsFile)
        Return True
    End Function
    Public Property LayerName As String
        Get
            lblName = "Layer Name"
            Return _LayerName
        End Get
        Set(value As String)
            _LayerName = value
        End Set
    End Property
    Public Property Inset As Double
        Get
            lblName = "Inset"
            Return _Inset
        End Get
        Set(value As Double)
            _Inset = value
        End Set
    End Property
    Public Property Length As Double
        Get
            lblName = "Length"
            Return _Length
        End Get
        Set(value As Double)
            _Length = value
        End Set
    End Property
    Public Property CornerInset As Double
        Get
            lblName = "Corner inset"
            Return _CornerInset
        End Get
        Set(value As Double)
            _CornerInset = value
        End Set
    End Property
    ''' <summary>
    ''' The property is exposed as Space, while the value is persisted under the key "Spacing".
    ''' </summary>
    Public Property Space As Double
        Get
            lblName = "Space"
            Return _Spacing
        End Get
        Set(value As Double)
            _Spacing = value
        End Set
    End Property
    Public Property UseScript As Boolean
        Get
            lblName = "Use Script"
            Return _useScript
        End Get
        Set(value As Boolean)
            _useScript = value
        End Set
    End Property
    Public Property useDefault As Boolean
        Get
            lblName = "Also Default"
            Return _useDefault
        End Get
        Set(value As Boolean)
            _useDefault = value
        End Set
    End Property
    Public Property ScriptName As String
        Get
            lblName = "Script Name"
            Return _ScriptName
        End Get
        Set(value As String)
            _ScriptName = value
        End Set
    End Property
    Public Property Cut As Boolean
        Get
            lblName = "Cut"
            Return _Cut
        End Get
        Set(value As Boolean)
            _Cut = value
        End Set
    End Property
End Class
