''' <summary>
''' Holds the door and drawer front settings for one cabinet type. These cover the reveals at the
''' top, bottom, sides and between fronts, the single door and single drawer thresholds, the upper
''' door height, and the hinge cup hole drilling options. SavesUB writes each setting into
''' xmlCabSettingsFile under a section named from the cabinet type plus "Doors", and getSettings
''' reads the same keys back into the private fields, so the two key lists must stay matched. Each
''' property getter sets lblName to a display label before returning, so a caller that reads a
''' property and then lblName gets that property's label.
''' </summary>
<Serializable()> _
Public Class Doors
    Public Name As String = "Add Doors"
    ''' <summary>
    ''' Holds the label of the most recently read property. It is empty until any getter runs and is
    ''' overwritten by every getter below, so reading it before reading a property gives a stale
    ''' label.
    ''' </summary>
    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = "Doors.jpg"
    Private _Cut As Boolean = True
    Private _Top_Reveal As Double = 0.0625
    Private _Bottom_Reveal As Double = 0.0625
    Private _Side_Reveal As Double = 0.0625
    Private _Between As Double = 0.125
    Private _Single As Double = 21
    Private _SingleDrawer As Double = 21
    Private _DoubleHeightDoors As Double = 0.0
    Private _AddHingeCup As Boolean = False
    ''' <summary>
    ''' The fields from here down describe the hinge cup hole: the layer it goes on, its position
    ''' measured in from the edge and up from the bottom or down from the top, and its depth and
    ''' diameter. They are saved and loaded together with AddHingeCup.
    ''' </summary>
    Private _LayerName As String = "0Drill35mm"
    Private _insetfromEdge As Double = 0.125
    Private _upFromBottom As Double = 3
    Private _downFromTop As Double = 3
    Private _CupDepth As Double = 0.375
    Private _CupDiameter = 1.38

    ''' <summary>
    ''' Writes all fifteen settings under the section Cabtype &amp; "Doors", so Cabtype "Base" gives
    ''' section "BaseDoors" and each cabinet type keeps its own values in the shared file. It always
    ''' returns True, which does not reflect whether any write succeeded.
    ''' </summary>
    Public Function SavesUB(ByVal Cabtype) As Boolean
        XMLWriteSettings(Cabtype & "Doors", "Top_Reveal", _Top_Reveal, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Doors", "Bottom_Reveal", _Bottom_Reveal, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Doors", "Side_Reveal", _Side_Reveal, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Doors", "Between", _Between, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Doors", "Single", _Single, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Doors", "SingleDrawer", _SingleDrawer, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Doors", "DoubleHeightDoors", _DoubleHeightDoors, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Doors", "Cut", _Cut, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Doors", "AddHingeCup", _AddHingeCup, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Doors", "LayerName", _LayerName, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Doors", "insetfromEdge", _insetfromEdge, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Doors", "upFromBottom", _upFromBottom, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Doors", "downFromTop", _downFromTop, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Doors", "CupDepth", _CupDepth, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Doors", "CupDiameter", _CupDiameter, xmlCabSettingsFile)
        Return True
    End Function
    ''' <summary>
    ''' Loads each setting from the same section and keys that SavesUB uses, passing the field's
    ''' current value with each read and assigning the result back. The key strings here must match
    ''' those written there exactly. The order of reads does not matter because every key is
    ''' separate, and the function always returns True.
    ''' </summary>
    Function getSettings(ByVal CabType)
        _Top_Reveal = XMLReadSetting(CabType & "Doors", "Top_Reveal", _Top_Reveal, xmlCabSettingsFile)
        _Bottom_Reveal = XMLReadSetting(CabType & "Doors", "Bottom_Reveal", _Bottom_Reveal, xmlCabSettingsFile)
        _Side_Reveal = XMLReadSetting(CabType & "Doors", "Side_Reveal", _Side_Reveal, xmlCabSettingsFile)
        _Between = XMLReadSetting(CabType & "Doors", "Between", _Between, xmlCabSettingsFile)
        _Single = XMLReadSetting(CabType & "Doors", "Single", _Single, xmlCabSettingsFile)
        _SingleDrawer = XMLReadSetting(CabType & "Doors", "SingleDrawer", _SingleDrawer, xmlCabSettingsFile)
        _DoubleHeightDoors = XMLReadSetting(CabType & "Doors", "DoubleHeightDoors", _DoubleHeightDoors, xmlCabSettingsFile)
        _AddHingeCup = XMLReadSetting(CabType & "Doors", "AddHingeCup", _AddHingeCup, xmlCabSettingsFile)
        _LayerName = XMLReadSetting(CabType & "Doors", "LayerName", _LayerName, xmlCabSettingsFile)
        _insetfromEdge = XMLReadSetting(CabType & "Doors", "insetfromEdge", _insetfromEdge, xmlCabSettingsFile)
        _upFromBottom = XMLReadSetting(CabType & "Doors", "upFromBottom", _upFromBottom, xmlCabSettingsFile)
        _downFromTop = XMLReadSetting(CabType & "Doors", "downFromTop", _downFromTop, xmlCabSettingsFile)
        _CupDepth = XMLReadSetting(CabType & "Doors", "CupDepth", _CupDepth, xmlCabSettingsFile)
        _CupDiameter = XMLReadSetting(CabType & "Doors", "CupDiameter", _CupDiameter, xmlCabSettingsFile)
        _Cut = XMLReadSetting(CabType & "Doors", "Cut", _Cut, xmlCabSettingsFile)
        Return True
    End Function
    ''' <summary>
    ''' Every property in this class follows this pattern: the getter sets lblName and then returns
    ''' the field, and the setter only stores the value with no range check, so negative or zero
    ''' reveals are accepted as given.
    ''' </summary>
    Public Property BetweenReveal As Double
        Get
            lblName = "Reveal Between"

            Return _Between
        End Get
        Set(ByVal value As Double)
            _Between = value
        End Set
    End Property
    Public Property SingleDoor As Double
        Get
            lblName = "Single door less than"
            Return _Single
        End Get
        Set(ByVal value As Double)
            _Single = value
        End Set
    End Property
    Public Property SingleDrawer As Double
        Get
            lblName = "Single drawer less than"
            Return _SingleDrawer
        End Get
        Set(ByVal value As Double)
            _SingleDrawer = value
        End Set
    End Property
    Public Property Top_Reveal As Double
        Get
            lblName = "Top Reveal"
            Return _Top_Reveal
        End Get
        Set(ByVal value As Double)
            _Top_Reveal = value
        End Set
    End Property
    Public Property Bottom_Reveal As Double
        Get
            lblName = "Bottom Reveal"
            Return _Bottom_Reveal
        End Get
        Set(ByVal value As Double)
            _Bottom_Reveal = value
        End Set
    End Property
    Public Property Side_Reveal As Double
        Get
            lblName = "Side Reveal"
            Return _Side_Reveal
        End Get
        Set(ByVal value As Double)
            _Side_Reveal = value
        End Set
    End Property
    Public Property Double_HeightDoors As Double
        Get
            lblName = "Height of upper Doors"
            Return _DoubleHeightDoors
        End Get
        Set(ByVal value As Double)
            _DoubleHeightDoors = value
        End Set
    End Property
    Public Property AddHingeCup As Boolean
        Get
            lblName = "Hinge Cup Hole"
            Return _AddHingeCup
        End Get
        Set(ByVal value As Boolean)
            _AddHingeCup = value
        End Set
    End Property
    Public Property CupLayerName As String
        Get
            lblName = "Cup Layer"
            Return _LayerName
        End Get
        Set(ByVal value As String)
            _LayerName = value
        End Set
    End Property
    Public Property InsetFormEdge As Double
        Get
            lblName = "Inset from edge"
            Return _insetfromEdge
        End Get
        Set(ByVal value As Double)
            _insetfromEdge = value
        End Set
    End Property
    Public Property UpFromBottom As Double
        Get
            lblName = "Up From Bottom"
            Return _upFromBottom
        End Get
        Set(ByVal value As Double)
            _upFromBottom = value
        End Set
    End Property
    Public Property DownFromTop As Double
        Get
            lblName = "Down From Top"
            Return _downFromTop
        End Get
        Set(ByVal value As Double)
            _downFromTop = value
        End Set
    End Property
    Public Property CupDepth As Double
        Get
            lblName = "Depth"
            Return _CupDepth
        End Get
        Set(ByVal value As Double)
            _CupDepth = value
        End Set
    End Property
    Public Property CupDiameter As Double
        Get
            lblName = "Diameter"
            Return _CupDiameter
        End Get
        Set(ByVal value As Double)
            _CupDiameter = value
        End Set
    End Property
    ''' <summary>
    ''' Cut starts as True from its field initializer, so a new instance reports True until
    ''' getSettings loads a stored value.
    ''' </summary>
    Public Property Cut As Boolean
        Get
            lblName = "Add Doors/Drawers"
            Return _Cut
        End Get
        Set(ByVal value As Boolean)
            _Cut = value
        End Set
    End Property

End Class
