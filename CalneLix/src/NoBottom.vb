''' <summary>
''' Holds one Cut flag and saves it to the cabinet settings XML file under the cabinet type plus
''' "NoBottom"; getSettings restores it from the same section and key.
''' </summary>
<Serializable()> _
Public Class NoBottom

    Public Name As String = "No Bottom"
    Public lblName As String = ""
    Public Function SavesUB(Cabtype) As Boolean

        XMLWriteSettings(Cabtype & "NoBottom", "Cut", _Cut.ToString, xmlCabSettingsFile)

        Return True
    End Function
    Public Function getSettings(ByVal CabType)

        _Cut = XMLReadSetting(CabType & "NoBottom", "Cut", False.ToString, xmlCabSettingsFile)
        Return True
    End Function

    Public HasButton As Boolean = False

    Private _Cut As Boolean = False
    Public Property Cut() As Boolean
        Get
            ' The getter writes "Cut" into lblName as a side effect, so lblName holds the label of
            ' the last property read.
            lblName = "Cut"

            Return _Cut

        End Get

        Set(ByVal value As Boolean)
            _Cut = value

        End Set
    End Property

    Public Images As String = ""
End Class
