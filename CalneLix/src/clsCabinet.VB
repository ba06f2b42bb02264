<System.Serializable()> Public Class clsCabinet
    Public FetureList As New Dictionary(Of String, Object)
    Public Parts As New Dictionary(Of String, Part)
    Public DrawerFronts As New Dictionary(Of String, Part)
    Private _Construction As Integer = 0
    Public lstCabinetTypes As New List(Of String)
    Public CabinetType As Integer

    Public Width As Double
    Public Height As Double
    Public Depth As Double
    Public Qty As Integer
    Public CabinetNumber As Integer
    Public PartName As String

    Public DrawerStyle As clsDrawerStyle
    Public DrawerBrand As clsDrawers

    Public MDFDrawer As String = "Slab"
    Public MDFDoor As String = "Slab"
    Public Units As String = "Scale to Metric"


    Public Property constructionType() As Integer
        Get
            Return _Construction
        End Get
        Set(ByVal value As Integer)
            _Construction = value
        End Set
    End Property

    Public Partlist() As String = {"Right Side", "Left Side", "Top", "Bottom", "Shelf", "Back", "Back Nailer", "Toe Kick", "Doors", "Doors2", "Drawer Front", "Back2", "Fixed Shelves", "Filler", "Metal Bottom", "Metal Back", "Partition"}

    Public Sub loadParts()

    End Sub

    Public Sub Load_Features()
        FetureList.Add("ShelfHoles", New ShelfHoles)
        FetureList.Add("CutShelves", New CutShelves)
        FetureList.Add("FixedShelves", New FixedShelf)
        FetureList.Add("HingeHoles", New HingeHoles)
        FetureList.Add("DrawerHoles", New DrawerHoles)
        FetureList.Add("PilotTopsBottom", New PilotTopsBottom)
        FetureList.Add("BlindDado", New BlindDado)
        FetureList.Add("BackDado", New BackDado)
        FetureList.Add("ToeKickNotch", New ToeKickNotch)
        FetureList.Add("ToeKickHoles", New ToeKickHoles)
        FetureList.Add("ToeKickplate", New ToeKickplate)
        FetureList.Add("BackNailer", New BackNailer)
        FetureList.Add("TopStrecher", New TopStrecher)
        FetureList.Add("RecessTopBottom", New RecessTopBottom)
        FetureList.Add("Doors", New Doors)
        FetureList.Add("DrawerBox", New DrawerBox)
        FetureList.Add("MetalBox", New MetalBox)
        FetureList.Add("NoBottom", New NoBottom)
        FetureList.Add("NoTop", New NoTop)
        FetureList.Add("NoBack", New NoBack)
        FetureList.Add("PocketHolesBack", New PocketHolesBack)
        FetureList.Add("PocketHolesTopsBottom", New PocketHolesTopsBottom)
        FetureList.Add("CamConector", New CamConector)
        FetureList.Add("AddPartition", New AddPartition)

        lstCabinetTypes.Add("Wall")
        lstCabinetTypes.Add("Base")
        lstCabinetTypes.Add("Drawer_Base")
        lstCabinetTypes.Add("Sink_Base")
        lstCabinetTypes.Add("Corner_wall_45")
        lstCabinetTypes.Add("Corner_wall_90")
        lstCabinetTypes.Add("Corner_Base_45")
        lstCabinetTypes.Add("Corner_Base_90")
        lstCabinetTypes.Add("Tall")
        lstCabinetTypes.Add("DrawerBox")
        lstCabinetTypes.Add("Extra_part")

        Dim pt As Part
        For I As Integer = 0 To Partlist.Length - 1 Step 1
            pt = New Part
            pt.Name = Partlist(I)
            pt.GetMaterial(lstCabinetTypes.Item(CabinetType), Partlist(I).Replace(" ", ""))
            Parts.Add(Partlist(I), pt)
        Next
    End Sub

    Public Function SaveUnits() As Boolean
        XMLWriteSettings("Main", "Units", Units, xmlCabSettingsFile)
        Return True
    End Function

    Public Function GetUnits() As Boolean
        Units = XMLReadSetting("Main", "Units", Units, xmlCabSettingsFile)
        Return True
    End Function

    Public Function SavesUB(ByVal Cabtype) As Boolean
        XMLWriteSettings(Cabtype, "Construction", _Construction, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype, "MDFDrawers", MDFDrawer, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype, "MDFDoor", MDFDoor, xmlCabSettingsFile)

        Return True
    End Function
    Public Function LoadSettings(ByVal Cabtype)
        _Construction = XMLReadSetting(Cabtype, "Construction", 0, xmlCabSettingsFile)

        MDFDrawer = XMLReadSetting(Cabtype, "MDFDrawers", "Slab", xmlCabSettingsFile)
        MDFDoor = XMLReadSetting(Cabtype, "MDFDoor", "Slab", xmlCabSettingsFile)
        Return True
    End Function

End Class

<System.Serializable()> Public Class Part
    Private _qty As Integer = 1
    Private _X As Double
    Private _Y As Double
    Private _MaterialThickness As Double = 0.75
    Private _MaterialName As String = "Plywood "
    Private _Name As String
    Private _EdgeBanding As Integer = 0

    Function SavesUB(ByVal Cabtype, ByVal part) As Boolean
        XMLWriteSettings(Cabtype & "_Material", part & "_MaterialThickness", _MaterialThickness, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & "_Material", part & "_MaterialName", _MaterialName, xmlCabSettingsFile)
        Return True
    End Function

    Public Function GetMaterial(ByVal Cabtype, ByVal part)
        _MaterialThickness = XMLReadSetting(Cabtype & "_Material", part & "_MaterialThickness", "0.75", xmlCabSettingsFile)
        _MaterialName = XMLReadSetting(Cabtype & "_Material", part & "_MaterialName", "Plywood", xmlCabSettingsFile)
        Return True
    End Function

    Public Property Qty() As Integer
        Get
            Return _qty
        End Get
        Set(ByVal value As Integer)
            _qty = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Public Property X() As Double
        Get
            Return _X
        End Get
        Set(ByVal value As Double)
            _X = value
        End Set
    End Property

    Public Property Y() As Double
        Get
            Return _Y
        End Get
        Set(ByVal value As Double)
            _Y = value
        End Set
    End Property

    Public Property MaterialThickness() As Double
        Get
            Return _MaterialThickness
        End Get
        Set(ByVal value As Double)
            _MaterialThickness = value
        End Set
    End Property

    Public Property MaterialName() As String
        Get
            Return _MaterialName
        End Get
        Set(ByVal value As String)
            _MaterialName = value
        End Set
    End Property

    Public Property EdgeBanding() As Integer
        Get
            Return _EdgeBanding
        End Get
        Set(ByVal value As Integer)
            _EdgeBanding = value
        End Set
    End Property

    Sub New()

    End Sub
End Class
