''' <summary>
''' Holds the top stretcher settings for one cabinet type: a width, a front-only flag, a vertical
''' flag, a cut flag and script options. SavesUB and getSettings move seven values between these
''' fields and the cabinet settings XML file, under a section made of the cabinet type and
''' "TopStrecher". Getters return the fields and set lblName to a display label. Unlike the other
''' two classes, it names an image file in Images.
''' </summary>
<Serializable>
Public Class TopStrecher
    Public Name As String = "Top Strecher"
    ''' <summary>
    ''' "Top Strecher" becomes "TopStrecher", so the XML section keeps that spelling. Changing Name
    ''' changes the section, and values saved under the old one are no longer found.
    ''' </summary>
    Dim SettingName As String = Name.Replace(" ", "")
    Public lblName As String = ""
    Public HasButton As Boolean = True
    Public Images As String = "TopStretcher.jpg"

    Public Function SavesUB(Cabtype) As Boolean
        Call XMLWriteSettings(Cabtype & SettingName, "Width", _Width, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "FrontBack", _FrontBack, xmlCabSettingsFile)
        ' IsVert is stored under "Is_Vertical", so the key differs from the property name;
        ' getSettings must use the same key.
        Call XMLWriteSettings(Cabtype & SettingName, "Is_Vertical", _IsVert, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "Cut", _Cut, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        Call XMLWriteSettings(Cabtype & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True
    End Function
    Public Function getSettings(CabType)

        ' Each read starts from the current field, so a new object passes its defaults, such as 6
        ' for Width and True for Cut.
        _Width = XMLReadSetting(CabType & SettingName, "Width", _Width, xmlCabSettingsFile)
        _FrontBack = XMLReadSetting(CabType & SettingName, "FrontBack", _FrontBack, xmlCabSettingsFile)
        _IsVert = XMLReadSetting(CabType & SettingName, "Is_Vertical", _IsVert, xmlCabSettingsFile)
        _Cut = XMLReadSetting(CabType & SettingName, "Cut", _Cut, xmlCabSettingsFile)
        _useScript = XMLReadSetting(CabType & SettingName, "useScript", _useScript, xmlCabSettingsFile)
        _useDefault = XMLReadSetting(CabType & SettingName, "useDefalut", _useDefault, xmlCabSettingsFile)
        _ScriptName = XMLReadSetting(CabType & SettingName, "ScriptName", _ScriptName, xmlCabSettingsFile)
        Return True
    End Function
    Private _Width As Double = 6
    Public Property Width() As Double
        Get
            lblName = "Width"
            Return _Width
        End Get
        Set(ByVal value As Double)
            _Width = value
        End Set
    End Property
    Private _FrontBack As Boolean = False
    Public Property FrontBack() As Boolean
        Get
            lblName = "Front only"
            Return _FrontBack
        End Get
        Set(ByVal value As Boolean)
            _FrontBack = value
        End Set
    End Property
    Private _IsVert As Boolean = False
    Public Property IsVert() As Boolean
        Get
            lblName = "Is Vertical"
            Return _IsVert
        End Get
        Set(ByVal value As Boolean)
            _IsVert = value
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
    ''' <summary>
    ''' Saved and loaded under "useDefalut" like the others, but this class has no property for it,
    ''' so only getSettings changes it.
    ''' </summary>
    Private _useDefault As Boolean = False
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
    Private _Cut As Boolean = True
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
