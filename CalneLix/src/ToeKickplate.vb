' Holds the toe plate settings: whether to cut it, dado options, dado size and allowance, and a
' layer name. These settings are kept in the cabinet settings XML file. SavesUB writes every field
' under the cabinet type plus SettingName, and getSettings reads the same keys back. Each property
' getter records its display label in lblName when it is read.
Imports System.Xml.Serialization

<Serializable()> _
Public Class ToeKickplate
    Public Name As String = "Toe plate"
    ''' <summary>
    ''' Name is initialized first, so this evaluates to "Toeplate". For example, cabinet type "Wall"
    ''' gives the section "WallToeplate".
    ''' </summary>
    Private SettingName As String = Name.Replace(" ", "")
    Public lblName As String = ""
    Public Function SavesUB(Cabtype) As Boolean
        XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut.ToString, xmlCabSettingsFile)
        ' The AddDado property is stored under the key "Dado", and DadoAllowance under
        ' "Allowance". Renaming a key here or in getSettings orphans values already saved under
        ' the old name.
        XMLWriteSettings(Cabtype & SettingName, "Dado", _Dado.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "DadoWidth", _DadoWidth.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "DadoDepth", _DadoDepth.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "Allowance", _Allowance.ToString, xmlCabSettingsFile)
        XMLWriteSettings(Cabtype & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        Return True
    End Function
    Public Function getSettings(ByVal CabType)
        ' Each read uses the field's current value as its default, so any key absent from the file
        ' keeps the value already on the instance.
        _Cut = XMLReadSetting(CabType & SettingName, "Cut", _Cut.ToString, xmlCabSettingsFile)
        _Dado = XMLReadSetting(CabType & SettingName, "Dado", _Dado.ToString, xmlCabSettingsFile)
        _DadoWidth = XMLReadSetting(CabType & SettingName, "DadoWidth", _DadoWidth.ToString, xmlCabSettingsFile)
        _DadoDepth = XMLReadSetting(CabType & SettingName, "DadoDepth", _DadoDepth.ToString, xmlCabSettingsFile)
        _Allowance = XMLReadSetting(CabType & SettingName, "Allowance", _Allowance.ToString, xmlCabSettingsFile)
        _LayerName = XMLReadSetting(CabType & SettingName, "LayerName", _LayerName, xmlCabSettingsFile)
        Return True
    End Function

    Public HasButton As Boolean = True

#Region "properties"
    Private _Dado As Boolean = False

    Public Property AddDado() As Boolean
        Get
            lblName = "Add Dado"
            Return _Dado
        End Get

        Set(ByVal value As Boolean)
            _Dado = value
        End Set
    End Property


    ''' <summary>
    ''' The default dado is 0.75 wide and 0.375 deep, so the depth is exactly half the width.
    ''' </summary>
    Private _DadoWidth As Double = 0.75
    Public Property DadoWidth() As Double
        Get
            lblName = "Dado Width"
            Return _DadoWidth

        End Get

        Set(ByVal value As Double)
            _DadoWidth = value

        End Set
    End Property

    Private _DadoDepth As Double = 0.375
    Public Property DadoDepth() As Double
        Get
            lblName = "Dado Depth"
            Return _DadoDepth

        End Get

        Set(ByVal value As Double)
            _DadoDepth = value

        End Set
    End Property

    Private _Allowance As Double = 0.02
    Public Property DadoAllowance() As Double
        Get
            lblName = "Allowance"
            Return _Allowance

        End Get

        Set(ByVal value As Double)
            _Allowance = value

        End Set
    End Property


    ''' <summary>
    ''' This value is already a string, so SavesUB writes it as is, with no ToString call.
    ''' </summary>
    Private _LayerName As String = "2Inside"
    Public Property LayerName() As String
        Get
            lblName = "LayerName"
            Return _LayerName


        End Get

        Set(ByVal value As String)
            _LayerName = value

        End Set
    End Property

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


#End Region


    Public Images As String = "ToeKickPlate.jpg"

End Class
