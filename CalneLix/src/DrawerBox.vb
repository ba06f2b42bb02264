' Keeps the drawer box settings for one cabinet type: a Cut flag, a LessWidth amount, an optional
' notch and an optional hole tied to the notch, each with its layer name and dimensions. The
' constructor fills in defaults, getSettings loads every field from the XML cabinet settings file
' and SavesUB writes them back, both under the section Cabtype & "Drawer_Box" and with the same
' key names. The properties wrap the private fields, and every getter also writes a display label
' into lblName, so after any read lblName holds the label of the property read last.
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities



''' <summary>
''' Marked Serializable so .NET serializers can copy an instance, and that copy takes in every
''' field, private ones and lblName alike.
''' </summary>
<Serializable()>
Public Class DrawerBox
    Public Name As String
    ''' <summary>
    ''' Starts empty and is overwritten by each property getter; setters never touch it, so its
    ''' value depends on which property was read most recently rather than on anything stored.
    ''' </summary>
    Public lblName As String
    Public HasButton As Boolean
    Public Images As String

    ''' <summary>
    ''' Backing fields for the properties below; each maps to one settings-file key of the same
    ''' name, except that the notch layer property is NotchLayer while its key is NotchLayerName.
    ''' </summary>
    Private _Cut As Boolean
    Private _LessWidth As Double
    Private _AddNotch As Boolean
    Private _NotchLayerName As String
    Private _NotchWidth As Double
    Private _NotchHeight As Double
    Private _NotchInset As Double
    Private _AddNotchHole As Boolean
    Private _HoleLayerName As String
    Private _HoleUp As Double
    Private _holeInset As Double
    Private _HoleDiameter As Double
    Private _HoleDepth As Double

    ''' <summary>
    ''' The values set here are also the default arguments getSettings passes on its first call,
    ''' since each read passes the field's current value.
    ''' </summary>
    Public Sub New()

        Name = "Drawer Box"
        lblName = ""
        HasButton = True
        Images = ""

        _Cut = True
        _LessWidth = 0.5
        _AddNotch = False
        _NotchLayerName = "DNotch"
        _NotchWidth = 0.75
        _NotchHeight = 0.5
        _NotchInset = 0.75
        _AddNotchHole = False
        _HoleLayerName = "5mm"
        _HoleUp = 1
        _holeInset = 0.75
        _HoleDiameter = 0.197
        _HoleDepth = 0.5


    End Sub
    ''' <summary>
    ''' Writes all thirteen fields under the section Cabtype &amp; "Drawer_Box"; for example a
    ''' Cabtype of "Base" gives the section "BaseDrawer_Box". Cabtype has no declared type, so it is
    ''' taken as Object and &amp; turns it into text. The result is always True, and nothing here
    ''' checks whether the writes succeeded.
    ''' </summary>
    Public Function SavesUB(Cabtype) As Boolean

        XMLWriteSettings(Cabtype & "Drawer_Box", "LessWidth", _LessWidth, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Drawer_Box", "Cut", _Cut, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Drawer_Box", "AddNotch", _AddNotch, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Drawer_Box", "NotchLayerName", _NotchLayerName, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Drawer_Box", "NotchWidth", _NotchWidth, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Drawer_Box", "NotchHeight", _NotchHeight, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Drawer_Box", "NotchInset", _NotchInset, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Drawer_Box", "AddNotchHole", _AddNotchHole, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Drawer_Box", "HoleLayerName", _HoleLayerName, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Drawer_Box", "HoleUp", _HoleUp, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Drawer_Box", "holeInset", _holeInset, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Drawer_Box", "HoleDiameter", _HoleDiameter, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "Drawer_Box", "HoleDepth", _HoleDepth, xmlCabSettingsFile)

        Return True
    End Function
    ''' <summary>
    ''' Reads the same thirteen keys from the same section and stores each result back in its field,
    ''' passing the field's current value as the default argument. Because no return type is
    ''' declared, the True it returns comes back as Object. Key names here must match SavesUB
    ''' exactly, including the lowercase "holeInset", or saved values will not be read back.
    ''' </summary>
    Public Function getSettings(CabType)

        _LessWidth = XMLReadSetting(CabType & "Drawer_Box", "LessWidth", _LessWidth, xmlCabSettingsFile)
        _Cut = XMLReadSetting(CabType & "Drawer_Box", "Cut", _Cut, xmlCabSettingsFile)
        _AddNotch = XMLReadSetting(CabType & "Drawer_Box", "AddNotch", _AddNotch, xmlCabSettingsFile)
        _NotchLayerName = XMLReadSetting(CabType & "Drawer_Box", "NotchLayerName", _NotchLayerName, xmlCabSettingsFile)
        _NotchWidth = XMLReadSetting(CabType & "Drawer_Box", "NotchWidth", _NotchWidth, xmlCabSettingsFile)
        _NotchHeight = XMLReadSetting(CabType & "Drawer_Box", "NotchHeight", _NotchHeight, xmlCabSettingsFile)
        _NotchInset = XMLReadSetting(CabType & "Drawer_Box", "NotchInset", _NotchInset, xmlCabSettingsFile)
        _AddNotchHole = XMLReadSetting(CabType & "Drawer_Box", "AddNotchHole", _AddNotchHole, xmlCabSettingsFile)
        _HoleLayerName = XMLReadSetting(CabType & "Drawer_Box", "HoleLayerName", _HoleLayerName, xmlCabSettingsFile)
        _HoleUp = XMLReadSetting(CabType & "Drawer_Box", "HoleUp", _HoleUp, xmlCabSettingsFile)
        _holeInset = XMLReadSetting(CabType & "Drawer_Box", "holeInset", _holeInset, xmlCabSettingsFile)
        _HoleDiameter = XMLReadSetting(CabType & "Drawer_Box", "HoleDiameter", _HoleDiameter, xmlCabSettingsFile)
        _HoleDepth = XMLReadSetting(CabType & "Drawer_Box", "HoleDepth", _HoleDepth, xmlCabSettingsFile)


        Return True
    End Function
    Public Property LessWidth() As Double
        Get
            ' Reading LessWidth changes lblName to "Less Width"; every getter below does the same
            ' with its own label, so even a read made for a calculation overwrites lblName.
            lblName = "Less Width"
            Return _LessWidth
        End Get
        Set(value As Double)
            _LessWidth = value
        End Set
    End Property

    Public Property AddNotch() As Boolean
        Get
            lblName = "Add Notch"
            Return _AddNotch
        End Get
        Set(value As Boolean)
            _AddNotch = value
        End Set
    End Property

    Public Property NotchLayer() As String
        Get
            lblName = "Notch Layer"
            Return _NotchLayerName
        End Get
        Set(value As String)
            _NotchLayerName = value
        End Set
    End Property

    Public Property NotchWidth() As Double
        Get
            lblName = "Notch Width"
            Return _NotchWidth
        End Get
        Set(value As Double)
            _NotchWidth = value
        End Set
    End Property

    Public Property NotchHeight() As Double
        Get
            lblName = "Notch Height"
            Return _NotchHeight
        End Get
        Set(value As Double)
            _NotchHeight = value
        End Set
    End Property

    Public Property NotchInset() As Double
        Get
            lblName = "Notch Inset"
            Return _NotchInset
        End Get
        Set(value As Double)
            _NotchInset = value
        End Set
    End Property

    Public Property AddNotchHole() As Boolean
        Get
            lblName = "Notch Hole"
            Return _AddNotchHole
        End Get
        Set(value As Boolean)
            _AddNotchHole = value
        End Set
    End Property

    Public Property HoleLayerName() As String
        Get
            lblName = "Layer Name"
            Return _HoleLayerName
        End Get
        Set(value As String)
            _HoleLayerName = value
        End Set
    End Property

    Public Property HoleUp() As Double
        Get
            lblName = "up From Bottom"
            Return _HoleUp
        End Get
        Set(value As Double)
            _HoleUp = value
        End Set
    End Property

    Public Property holeInset() As Double
        Get
            lblName = "Inset"
            Return _holeInset
        End Get
        Set(value As Double)
            _holeInset = value
        End Set
    End Property

    Public Property HoleDiameter() As Double
        Get
            lblName = "Diameter"
            Return _HoleDiameter
        End Get
        Set(value As Double)
            _HoleDiameter = value
        End Set
    End Property

    Public Property HoleDepth() As Double
        Get
            lblName = "Depth"
            Return _HoleDepth
        End Get
        Set(value As Double)
            _HoleDepth = value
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
