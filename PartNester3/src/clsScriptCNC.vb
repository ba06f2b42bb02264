''' <summary>
''' Gives its callers access to toolpath state held on the main form's tool-path pane. Named values
''' are shared through the pane's _varlist dictionary. AddToFile routes output text to the CNC
''' output, or to a surfacing buffer. _LayerName and _MaterialKey must be set before AddToFile is
''' used, because they are passed on unchanged to tag the CNC output.
''' </summary>
Public Class clsScriptCNC

    Public _LayerName As String
    Public _MaterialKey As String
    Public FolderName As String

    ''' <summary>
    ''' Adding a name that already exists overwrites its value instead of throwing.
    ''' </summary>
    Sub addVariable(Name As String, value As Object)

        If frmMain.frmToolPathPane._varlist.ContainsKey(Name) = True Then
            frmMain.frmToolPathPane._varlist(Name) = value
        Else
            frmMain.frmToolPathPane._varlist.Add(Name, value)
        End If


    End Sub
    ''' <summary>
    ''' A missing name returns False, so callers cannot tell it apart from a stored False.
    ''' </summary>
    Function GetVariable(Name As String)
        If frmMain.frmToolPathPane._varlist.ContainsKey(Name) = True Then
            Return frmMain.frmToolPathPane._varlist.Item(Name)
        Else
            Return False
        End If
    End Function

    Sub GlearVariables()
        frmMain.frmToolPathPane._varlist.Clear()

    End Sub

    ''' <summary>
    ''' While the pane is surfacing, text is appended to frm_Surface.fromscript; otherwise it goes
    ''' to the CNC output for the current layer and material.
    ''' </summary>
    Public Sub AddToFile(txt As String)
        If frmMain.frmToolPathPane.isSurfacing = False Then
            frmMain.frmToolPathPane.AddToCNC(txt, _LayerName, _MaterialKey)
        Else
            frm_Surface.fromscript &= txt
        End If

    End Sub
    Public ReadOnly Property LayerName() As String
        Get
            Return _LayerName
        End Get
    End Property
    Public ReadOnly Property MaterialKey() As String
        Get
            Return _MaterialKey
        End Get
    End Property

    Sub PrintLabels(folder As String, AddtoName As String, BarCodeType As Integer, align As String, lblType As String)
        frmPrintLabels.SaveLabels(folder, AddtoName, BarCodeType, align, lblType)
    End Sub
    Public Function GetCutDirection(layerName As String)

        Return (frmMain.frmToolPathPane.LayerTemps(layerName).CutDirection)
    End Function

End Class
