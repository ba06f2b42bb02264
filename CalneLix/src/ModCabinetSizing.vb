' Holds shared DXF, error text, CSV text and cut-layer state for cabinet sizing.
Partial Module ModCabinetSizing
    Private DXF As New clsDXF
    Private ErrorMessage As String = ""
    Private csv As String = ""

    ''' <summary>
    ''' Read from the GlobalSettings "PerimeterLayer" entry once, when the module first initializes.
    ''' </summary>
    Dim CutLayer As String = modMyini.XMLReadSetting("GlobalSettings", "PerimeterLayer", "Cut", "")

End Module
