''' <summary>
''' Stores a single Cut flag for a cabinet type, false by default, saved and loaded under the
''' section Cabtype &amp; "NoTop"; reading Cut sets lblName to "Cut".
''' </summary>
<Serializable()>
Public Class NoTop
    Public Name As String
    Public lblName As String
    Public HasButton As Boolean
    Public Images As String


    Private _Cut As Boolean

    Public Sub New()
        Name = "No Top"
        lblName = ""
        HasButton = False
        Images = ""

        _Cut = False

    End Sub
    Public Function SavesUB(Cabtype) As Boolean

        XMLWriteSettings(Cabtype & "NoTop", "Cut", _Cut, xmlCabSettingsFile)

        Return True
    End Function
    Public Function getSettings(CabType)

        ' Passes a literal False as the default argument instead of the current _Cut.
        _Cut = XMLReadSetting(CabType & "NoTop", "Cut", False, xmlCabSettingsFile)
        Return True
    End Function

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
