' Defines drawer data saved as XML files: a brand with its glides (length, front hole, rear hole),
' and a drawer style with a glide name, a count and a list of drawer-type lists. clsDrawers.Save
' and clsDrawerStyle.Save each serialize an instance to a string with XmlSerializer. Each then
' writes that string to a file under SettingsFolder named after the brand or style. XmlSerializer
' writes only public fields and read/write properties, so private backing fields reach the file
' only through their properties.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
<Serializable()> _
Public Class clsDrawers

    ''' <summary>
    ''' Serves as both BrandName and the file name. For example, "Blum" gives
    ''' SettingsFolder\Drawers\Brands\Blum.xml. Characters not allowed in a file name make the write
    ''' fail into the message box.
    ''' </summary>
    Dim _Brand As String


    Public lstGlide As New List(Of clsGlide)


    ''' <summary>
    ''' Serializes Mycls but takes the file name from this instance's _Brand, so call it as
    ''' x.Save(x) for the contents and name to match. No return type is declared, so the Boolean
    ''' comes back as Object.
    ''' </summary>
    Public Function Save(ByVal Mycls As clsDrawers)

        Dim writer As New XmlSerializer(GetType(clsDrawers))
        ' The whole XML text is built in memory first. A serialization error therefore escapes
        ' before the file is touched, since only the write is inside Try.
        Dim sw As New StringWriter()

        writer.Serialize(sw, Mycls)
        Dim xmlstr As String = sw.ToString()
        sw.Close()


        ' Write failures show a message box. Save then returns False, so the result
        ' signals success.
        Try
            IO.File.WriteAllText(SettingsFolder & "\Drawers\Brands\" & _Brand & ".xml", xmlstr)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try

        Return True

    End Function

    Public Property BrandName As String
        Get
            Return _Brand

        End Get
        Set(ByVal value As String)
            _Brand = value
        End Set
    End Property
    Function GetGlide(ByVal index As Integer) As clsGlide
        Dim Glide As New clsGlide

        Return Glide
    End Function


    Sub addGlide(ByVal gld As clsGlide)

        lstGlide.Add(gld)
    End Sub

End Class
''' <summary>
''' Glide length and hole positions, stored as given with no validation and serialized by property
''' name.
''' </summary>
<Serializable()> _
Public Class clsGlide
    Private _Length As Double
    Private _FrontHole As Double
    Private _RearHole As Double
    Public Property RearHole As Double
        Get

            Return _RearHole
        End Get
        Set(ByVal value As Double)
            _RearHole = value
        End Set

    End Property
    Public Property FrontHole As Double
        Get

            Return _FrontHole
        End Get
        Set(ByVal value As Double)
            _FrontHole = value
        End Set

    End Property
    Public Property Length As Double
        Get

            Return _Length
        End Get
        Set(ByVal value As Double)
            _Length = value
        End Set

    End Property
End Class
<Serializable()> _
Public Class clsDrawerStyle
    ''' <summary>
    ''' The default "Base" also names the file. A style saved without a new name writes
    ''' Styles\Base.xml, and WriteAllText replaces any earlier file of that name.
    ''' </summary>
    Dim _StyleName As String = "Base"
    Public lstDrawerTypes As New List(Of clsListType)

    Dim _Glide As String = "Blum"
    ''' <summary>
    ''' This count belongs to the style and is kept separately from each clsDrawerType's own
    ''' DrawerCount.
    ''' </summary>
    Public DrawerCount As Integer = 1
    ''' <summary>
    ''' Follows the same pattern as clsDrawers.Save but writes to Drawers\Styles under _StyleName.
    ''' Serialization errors escape, while write errors show a message box and return False.
    ''' </summary>
    Public Function Save(ByVal Mycls As clsDrawerStyle)

        Dim writer As New XmlSerializer(GetType(clsDrawerStyle))
        Dim sw As New StringWriter()

        writer.Serialize(sw, Mycls)
        Dim xmlstr As String = sw.ToString()
        sw.Close()


        Try
            IO.File.WriteAllText(SettingsFolder & "\Drawers\Styles\" & _StyleName & ".xml", xmlstr)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try

        Return True

    End Function

    Public Property StyleName As String
        Get
            Return _StyleName

        End Get
        Set(ByVal value As String)
            _StyleName = value
        End Set
    End Property
    Public Property GlideName As String
        Get
            Return _Glide

        End Get
        Set(ByVal value As String)
            _Glide = value
        End Set
    End Property

    Sub addType(ByVal typ As clsListType, ByVal name As String)

        lstDrawerTypes.Add(typ)
    End Sub

End Class
''' <summary>
''' Wrapper that lets a style hold a list of drawer-type lists. Each inner list keeps its types in
''' the order addType was called.
''' </summary>
<Serializable()> _
Public Class clsListType
    Public lstDrawerType As New List(Of clsDrawerType)

    Sub addType(ByVal typ As clsDrawerType)


        lstDrawerType.Add(typ)
    End Sub
End Class

<Serializable()> _
Public Class clsDrawerType

    ''' <summary>
    ''' A new drawer type starts as one drawer at position 1, with box height 5, front height
    ''' 6.1875, distance up from bottom 4 and AllEqual False.
    ''' </summary>
    Dim _TypeName As String = "1DBase"
    Dim _DrawerCount As Integer = 1
    Dim _BoxHeight As Double = 5
    Dim _DrawerPostion As Integer = 1
    Dim _FrontHeight As Double = 6.1875
    Dim _DistanceUpFromBottom As Double = 4
    Dim _AllEqual As Boolean = False

    Public Property AllEqual As Boolean
        Get
            Return _AllEqual

        End Get
        Set(ByVal value As Boolean)
            _AllEqual = value
        End Set
    End Property
    Public Property DistanceUpFromBottom As Double
        Get
            Return _DistanceUpFromBottom

        End Get
        Set(ByVal value As Double)
            _DistanceUpFromBottom = value
        End Set
    End Property
    Public Property FrontHeight As Double
        Get
            Return _FrontHeight

        End Get
        Set(ByVal value As Double)
            _FrontHeight = value
        End Set
    End Property
    Public Property TypeName As String
        Get
            Return _TypeName

        End Get
        Set(ByVal value As String)
            _TypeName = value
        End Set
    End Property
    Public Property DrawerPostion As String
        Get
            Return _DrawerPostion

        End Get
        Set(ByVal value As String)
            _DrawerPostion = value
        End Set
    End Property
    Public Property DrawerCount As Integer
        Get
            Return _DrawerCount

        End Get
        Set(ByVal value As Integer)
            _DrawerCount = value
        End Set
    End Property

    Public Property BoxHeight As Double
        Get
            Return _BoxHeight

        End Get
        Set(ByVal value As Double)
            _BoxHeight = value
        End Set
    End Property

End Class
