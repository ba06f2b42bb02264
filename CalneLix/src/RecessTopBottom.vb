''' <summary>
''' Holds the top and bottom recess settings for one cabinet type: a bottom distance, a top
''' distance, a width reduction, and flags and a name for a script. SavesUB and getSettings persist
''' these to xmlCabSettingsFile under a section built from the cabinet type and SettingName. As in
''' Doors, each property getter sets lblName to its display label before returning the value.
''' </summary>
<Serializable()> _
Public Class RecessTopBottom
    Public Name As String = "Recess Top Bottom"
    ''' <summary>
    ''' Derived from Name by removing spaces, giving "RecessTopBottom", so CabType "Base" yields
    ''' section "BaseRecessTopBottom". Field initializers run in declaration order, so this line
    ''' must stay after Name; otherwise Replace would run on Nothing and throw.
    ''' </summary>
    Private SettingName As String = Name.Replace(" ", "")
    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = "RecessTopBottom.jpg"
    Private _Cut As Boolean = True
    Private _BottomDis As Double = 0.0
    Private _TopDis As Double = 0.0
    Private _ReduceWidth As Double = 0.0
    Private _useScript As Boolean = False
    ''' <summary>
    ''' _useDefault and _ScriptName have no property in this class; they only move through SavesUB
    ''' and getSettings.
    ''' </summary>
    Private _useDefault As Boolean = False
    Private _ScriptName As String = "none"

    Public Function SavesUB(ByVal Cabtype) As Boolean
        XMLWriteSettings(Cabtype & SettingName, "BottomDis", _BottomDis, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "TopDis", _TopDis, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "ReduceWidth", _ReduceWidth, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        ' The key string "useDefalut" is the same one getSettings reads, so both must change
        ' together or previously stored values will no longer load.
        XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True
    End Function
    ''' <summary>
    ''' Reads back the seven keys written by SavesUB, passing each field's current value with its
    ''' read, and always returns True.
    ''' </summary>
    Function getSettings(ByVal CabType)
        _BottomDis = XMLReadSetting(CabType & SettingName, "BottomDis", _BottomDis, xmlCabSettingsFile)
        _TopDis = XMLReadSetting(CabType & SettingName, "TopDis", _TopDis, xmlCabSettingsFile)
        _ReduceWidth = XMLReadSetting(CabType & SettingName, "ReduceWidth", _ReduceWidth, xmlCabSettingsFile)
        _Cut = XMLReadSetting(CabType & SettingName, "Cut", _Cut, xmlCabSettingsFile)
        _useScript = XMLReadSetting(CabType & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        _useDefault = XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        _ScriptName = XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True
    End Function
    Public Property BottomDis As Double
        Get
            lblName = "Bottom Distance"

            Return _BottomDis
        End Get
        Set(ByVal value As Double)

            _BottomDis = value
        End Set
    End Property
    Public Property TopDis As Double
        Get
            lblName = "Top Distance"
            Return _TopDis
        End Get
        Set(ByVal value As Double)
            _TopDis = value
        End Set
    End Property
    Public Property ReduceWidth As Double
        Get
            lblName = "Reduce Width"
            Return _ReduceWidth
        End Get
        Set(ByVal value As Double)
            _ReduceWidth = value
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
