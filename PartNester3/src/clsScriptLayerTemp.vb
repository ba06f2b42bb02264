''' <summary>
''' Loads per-layer tool settings from a .dat file named in MachineSettings.xml into a dictionary
''' keyed by layer name. Per-setting getters then read that dictionary. LayersLoad must run before
''' the getters. Most getters index the dictionary directly and throw for an unknown layer. CutLayer
''' and ToolOffset check for the key first. Layer names and counts come from the pane's combo box,
''' not from the loaded file.
''' </summary>
Public Class clsScriptLayerTemp


    Dim LayerTemps As New Dictionary(Of String, clsLayerTemp)
    Public Sub LayersLoad()
        ' The settings value gives only the base file name; the folder and the .dat extension are
        ' added here.
        Dim fName As String = XMLReadSetting("Machine", "LayerTools", "LayerTools", SettingsFolder & "\MachineSettings.xml")
        Dim cutKeyFile = SettingsFolder & "\MachineSettings\" & fName & ".dat"

        ' The dictionary is cleared first, so reloading never keeps layers from an earlier file. A
        ' missing file leaves it empty.
        LayerTemps.Clear()
        If IO.File.Exists(cutKeyFile) = False Then
        Else
            Dim x = IO.File.ReadAllLines(cutKeyFile)
            For i As Integer = 0 To UBound(x)
                Dim tmp As New clsLayerTemp
                ' Each line of the file is parsed as one CSV record into a clsLayerTemp.
                tmp.FromCSV(x(i))
                ' A repeated LayerName keeps the last line read for that layer.
                LayerTemps(tmp.LayerName) = tmp
            Next
            ' Writes every loaded layer name to the console.
            For Each key0 As Object In LayerTemps.Keys
                Console.WriteLine(LayerTemps(key0).LayerName)
            Next
        End If
    End Sub

    Function LayerCount()
        Return frmMain.frmToolPathPane.cboLayers.Items.Count
    End Function

    ''' <summary>
    ''' Returns a combo box item, which need not have an entry in LayerTemps.
    ''' </summary>
    Function LayerName(index As Integer)

        Return frmMain.frmToolPathPane.cboLayers.Items(index)

    End Function


    Function GetCutDirection(layerName As String)
        Return LayerTemps(layerName).CutDirection
    End Function

    Function RPM(layerName As String)
        Return LayerTemps(layerName).RPM
    End Function
    Function CutLayer(layerName As String)
        If LayerTemps.ContainsKey(layerName) Then
            Return LayerTemps(layerName).CutLayer
        Else
            ' An unknown layer gives the default 3 instead of throwing.
            Return 3
        End If

    End Function

    Function CutOrder(layerName As String)
        Return LayerTemps(layerName).CutOrder
    End Function
    Function DepthPerPass(layerName As String)
        Return LayerTemps(layerName).DepthPerPass
    End Function
    Function FeedRate(layerName As String)
        Return LayerTemps(layerName).FeedRate
    End Function
    Function LeadIn(layerName As String)
        Return LayerTemps(layerName).LeadIn
    End Function
    Function OinonSkin(layerName As String)
        Return LayerTemps(layerName).OinonSkin
    End Function
    Function Plungerate(layerName As String)
        Return LayerTemps(layerName).Plungerate
    End Function
    Function Pocket(layerName As String)
        Return LayerTemps(layerName).Pocket
    End Function
    Function PostProcessor(layerName As String)
        Return LayerTemps(layerName).PostProcessor
    End Function

    Function RampDistance(layerName As String)
        Return LayerTemps(layerName).RampDistance
    End Function
    Function StepOver(layerName As String)
        Return LayerTemps(layerName).StepOver
    End Function

    Function ToolDiameter(layerName As String)
        Return LayerTemps(layerName).ToolDiameter
    End Function
    Function ToolName(layerName As String)
        Return LayerTemps(layerName).ToolName
    End Function
    Function ToolNumber(layerName As String)
        Return LayerTemps(layerName).ToolNumber
    End Function
    ''' <summary>
    ''' An unknown layer makes the function end without a return value, so it returns Nothing.
    ''' </summary>
    Function ToolOffset(layerName As String)
        If LayerTemps.ContainsKey(layerName) Then
            Return LayerTemps(layerName).ToolOffset
        Else
        End If


    End Function

    Function VBit(layerName As String)
        Return LayerTemps(layerName).VBit
    End Function


End Class
