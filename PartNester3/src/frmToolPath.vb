' Declares the designer half of a tool path form: the controls it hosts, the helper objects and
' settings it holds, and how it is built and disposed. The constructor must call
' InitializeComponent before any control field is used, because until then every WithEvents field
' is Nothing. Importing the FileIO.FileSystem module lets its members be called in this class
' without qualification.
Imports Microsoft.VisualBasic.FileIO.FileSystem

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmToolPath
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is still disposed even if disposing the
        ' component container throws.
        Try
            ' Managed components are released only on an explicit Dispose call, where disposing is
            ' True, and not during finalization. They are also skipped when the container was
            ' never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the partial class attach through Handles clauses.
    ''' Assigning a new control to one of these fields moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdSaveToolPaths As System.Windows.Forms.Button
    Friend WithEvents btnSaveTemplate As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cboPost As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents optClimb As System.Windows.Forms.RadioButton
    Friend WithEvents optConventional As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optDrillBank As System.Windows.Forms.RadioButton
    Friend WithEvents chkPocket As System.Windows.Forms.CheckBox
    Friend WithEvents optDrill As System.Windows.Forms.RadioButton
    Friend WithEvents optOnLine As System.Windows.Forms.RadioButton
    Friend WithEvents optInside As System.Windows.Forms.RadioButton
    Friend WithEvents optOutSide As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtVbit As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtAddToDepth As System.Windows.Forms.TextBox
    Friend WithEvents txtFeedPlunge As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtRampDist As System.Windows.Forms.TextBox
    Friend WithEvents txtFeedXY As System.Windows.Forms.TextBox
    Friend WithEvents txtRPM As System.Windows.Forms.TextBox
    Friend WithEvents txtToolNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtStepOver As System.Windows.Forms.TextBox
    Friend WithEvents txtDepthPerPass As System.Windows.Forms.TextBox
    Friend WithEvents txtToolDiameter As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnLayerOrder As System.Windows.Forms.Button
    Friend WithEvents chkOnionSkin As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' This uses the project's own checked list box type rather than the standard WinForms one.
    ''' </summary>
    Friend WithEvents cboLayers As PartNester3.CustomCheckedListBox
    Friend WithEvents btnPostAll As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtLeadIn As System.Windows.Forms.TextBox
    Friend WithEvents btnCalulateTP As System.Windows.Forms.Button
    Friend WithEvents txtToolName As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCutOrder As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNewMachine As System.Windows.Forms.Button
    Friend WithEvents cboLayerTools As ComboBox

    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents txtAllowance As TextBox
    Friend WithEvents Label14 As Label

    Private offsetMaterialKey As String
    ''' <summary>
    ''' Each of these helper objects is created anew for every form instance, so their state is not
    ''' shared between forms.
    ''' </summary>
    Dim MyObjScript As New clsScriptMaterial
    Public scrPost As New clsPost
    ''' <summary>
    ''' This array is declared with no bounds, so it stays Nothing until code allocates it. Indexing
    ''' it before then throws.
    ''' </summary>
    Private Bank_Holes() As List(Of Holes_XYZ)
    Dim Bank_Holes2 As New clsScriptDrills
    Private ScriptCNC As New clsScriptCNC
    Private sxyz As New clsscriptminMax
    Private SCRLayerTemp As New clsScriptLayerTemp
    Dim XMLParts As New clsPartsXML
    Public LabelFile As String
    Public MaterialSheetCnt As Integer
    Dim OffSetX As Double

    Dim OffsetY As Double
    ''' <summary>
    ''' Every new form starts with these values: CalulateSave False, Scale2 1 and ToolPathCleared
    ''' True.
    ''' </summary>
    Public CalulateSave As Boolean = False
    Public Scale2 As Double = 1
    ''' <summary>
    ''' Both dictionaries start empty and are keyed by string. Dictionary.Add throws on a key that
    ''' is already present, so duplicates need a check or an indexer assignment.
    ''' </summary>
    Public LayerTemps As New Dictionary(Of String, clsLayerTemp)
    Public usedTools As New Dictionary(Of String, clsLayerTemp)
    Private CNCFile As String
    Private CNCFileNameMaster As String
    ''' <summary>
    ''' Field initializers run before the constructor body, so these five settings are read once per
    ''' form instance and kept as strings. Any numeric use needs parsing first; for example, a safeZ
    ''' of ".26" must be converted to a Double before arithmetic.
    ''' </summary>
    Private _homeX As String = modMyini.XMLReadSetting("ToolPath", "homeX", "0.0", "")
    Private _homeY As String = modMyini.XMLReadSetting("ToolPath", "homeY", "0.0", "")
    Private _homeZ As String = modMyini.XMLReadSetting("ToolPath", "homeZ", "1.5", "")
    Private _safeZ As String = modMyini.XMLReadSetting("ToolPath", "safeZ", ".26", "")
    Private _CirSegments As String = modMyini.XMLReadSetting("ToolPath", "CircleSegments", "240", "")
    Private _pToolNumber As Integer = 0
    Public _PostedFileName As String = ""
    Public _varlist As New Dictionary(Of String, Object)
    Private _CutSegmentCount As Integer
    Public _LineCount As Integer
    Public ToolPathCleared As Boolean = True
    Dim CNCFileName As String
    Dim CNCDir As String
    Public isSurfacing As Boolean = False
    Private selectedIndex As Integer

    ''' <summary>
    ''' InitializeComponent creates and lays out the controls. Code placed after it in the
    ''' constructor can use them, and code placed before it cannot.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
