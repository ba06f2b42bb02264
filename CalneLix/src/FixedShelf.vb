Imports System.Collections.Generic

''' <summary>
''' Fixed shelf options: layer, spacing, distance from front, dado size, blind stop and script
''' choice. They are stored per cabinet type.
''' </summary>
<Serializable()> _
Public Class FixedShelf

#Region "properties"

    ''' <summary>
    ''' Read once by the SettingName initializer when an instance is built, so assigning a new Name
    ''' afterwards leaves the settings section name unchanged.
    ''' </summary>
    Public Name As String = "Fixed Shelves"
    ''' <summary>
    ''' Gives section name "FixedShelves". This initializer reads Name, which is declared just
    ''' above.
    ''' </summary>
    Private SettingName As String = Name.Replace(" ", "")
    ''' <summary>
    ''' Each property getter below overwrites this label as a side effect, so after several
    ''' properties are read it names only the last one read.
    ''' </summary>
    Public lblName As String = ""
    ''' <summary>
    ''' Writes eleven values as text under the section Cabtype &amp; SettingName. For a Cabtype of
    ''' "Base" the section is "BaseFixedShelves". Booleans and doubles go through ToString, and
    ''' getSettings must read back the same section and key names. No write result is checked, so
    ''' the function always returns True.
    ''' </summary>
    Public Function SavesUB(Cabtype) As Boolean
        XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Space", _Space.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "FromFront", _FromFront.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "DadoWidth", _DadoWidth.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "DadoDepth", _DadoDepth.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "BlindStop", _BlindStop.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Allowance", _Allowance.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript.ToString, xmlCabSettingsFile)
        ' Written as "useDefalut". getSettings reads the same spelling, so both must change
        ' together.
        XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True
    End Function
    ''' <summary>
    ''' Reads the same eleven keys from the same section and overwrites each private field in turn.
    ''' The function has no declared return type and always returns True, so callers cannot learn
    ''' from it whether keys were present.
    ''' </summary>
    Public Function getSettings(ByVal CabType)
        ' Cut, like every other key here, passes the current value.
        _Cut = XMLReadSetting(CabType & SettingName, "Cut", _Cut.ToString, xmlCabSettingsFile)
        _LayerName = XMLReadSetting(CabType & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        _Space = XMLReadSetting(CabType & SettingName, "Space", _Space.ToString, xmlCabSettingsFile)
        _FromFront = XMLReadSetting(CabType & SettingName, "FromFront", _FromFront.ToString, xmlCabSettingsFile)
        _DadoWidth = XMLReadSetting(CabType & SettingName, "DadoWidth", _DadoWidth.ToString, xmlCabSettingsFile)
        _DadoDepth = XMLReadSetting(CabType & SettingName, "DadoDepth", _DadoDepth.ToString, xmlCabSettingsFile)
        _BlindStop = XMLReadSetting(CabType & SettingName, "BlindStop", _BlindStop.ToString, xmlCabSettingsFile)
        _Allowance = XMLReadSetting(CabType & SettingName, "Allowance", _Allowance.ToString, xmlCabSettingsFile)
        _useScript = XMLReadSetting(CabType & SettingName, "useScript", _useScript.ToString, xmlCabSettingsFile)
        _useDefault = XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault.ToString, xmlCabSettingsFile)
        _ScriptName = XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True
    End Function

    ''' <summary>
    ''' SavesUB does not write this flag and getSettings does not read it, so it keeps its initial
    ''' value for every cabinet type.
    ''' </summary>
    Public HasButton As Boolean = True

    ''' <summary>
    ''' Empty, unlike the toe kick parts, which name an image file.
    ''' </summary>
    Public Images As String = ""

    ''' <summary>
    ''' Neither SavesUB nor getSettings touches this list, so its contents exist only on the
    ''' instance and are not kept per cabinet type.
    ''' </summary>
    Public lstHeights As New List(Of Double)

    ''' <summary>
    ''' These starting values are what getSettings passes with each key. Dado width
    ''' and depth start at 0.
    ''' </summary>
    Private _Cut As Boolean = True
    ''' <summary>
    ''' This layer is used until getSettings loads a stored layer for the cabinet type.
    ''' </summary>
    Private _LayerName As String = "2Inside"
    Private _Space As Double = 12
    Private _FromFront As Double = 1
    Private _DadoWidth As Double = 0
    Private _DadoDepth As Double = 0
    Private _BlindStop As Double = 0
    ''' <summary>
    ''' Allowance is written by SavesUB and read by getSettings like the values above. It starts
    ''' at 0.
    ''' </summary>
    Private _Allowance As Double = 0
    Private _useScript As Boolean = False
    Private _useDefault As Boolean = False
    ''' <summary>
    ''' Starts as the text "none" rather than empty, and that text is what SavesUB writes if the
    ''' script name is never changed.
    ''' </summary>
    Private _ScriptName As String = "none"

    ''' <summary>
    ''' Each getter in this region writes its own label into lblName before returning. Setters only
    ''' store the value and do no range checks, so negative spacing or dado sizes are accepted and
    ''' saved as given.
    ''' </summary>
    Public Property LayerName() As String
        Get
            lblName = "Layer Name"

            Return _LayerName
        End Get

        Set(ByVal value As String)
            _LayerName = value

        End Set
    End Property
    ''' <summary>
    ''' Starts at 12 and, like every double here, is stored as its ToString text.
    ''' </summary>
    Public Property Space() As Double
        Get
            lblName = "Space"

            Return _Space

        End Get

        Set(ByVal value As Double)
            _Space = value

        End Set
    End Property
    Public Property DadoWidth() As Double
        Get
            lblName = "Dado Width"

            Return _DadoWidth

        End Get

        Set(ByVal value As Double)
            _DadoWidth = value

        End Set
    End Property

    Public Property DadoDepth() As Double
        Get
            lblName = "Dado Depth"

            Return _DadoDepth

        End Get

        Set(ByVal value As Double)
            _DadoDepth = value

        End Set
    End Property

    ''' <summary>
    ''' BlindStop and Allowance label themselves as dado settings, alongside DadoWidth and
    ''' DadoDepth, and all four start at 0.
    ''' </summary>
    Public Property BlindStop() As Double
        Get
            lblName = "Dado Blind Stop"

            Return _BlindStop

        End Get

        Set(ByVal value As Double)
            _BlindStop = value

        End Set
    End Property

    Public Property Allowance() As Double
        Get
            lblName = "Dado Allowance"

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

    ''' <summary>
    ''' Its label reads "Also Default" rather than echoing the property name.
    ''' </summary>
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

    ''' <summary>
    ''' Cut is the first key that SavesUB writes and getSettings reads, though its property comes
    ''' last in this region.
    ''' </summary>
    Public Property Cut() As Boolean
        Get
            lblName = "Cut"

            Return _Cut

        End Get

        Set(ByVal value As Boolean)
            _Cut = value

        End Set
    End Property

#End Region

End Class
