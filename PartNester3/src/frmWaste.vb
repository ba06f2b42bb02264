''' <summary>
''' Fills the waste settings form from the Nesting section of the XML settings on load, passing a
''' default for each key, and writes the same ten keys back when Save is clicked before closing.
''' Closing the form any other way leaves the stored settings unchanged.
''' </summary>
Public Class frmWaste
    Private Sub frmWaste_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim scrap As String
        Dim scraps As String

        scrap = XMLReadSetting("Nesting", "Draw_Scrap", "False", "")
        ' The string is converted implicitly to Boolean, so the stored text must read True or
        ' False or the load fails.
        chkDrawScrap.Checked = scrap
        scraps = XMLReadSetting("Nesting", "Scrap_SqIn", "600", "")
        txtScrpsqin.Text = scraps

        txtWasteLayer.Text = XMLReadSetting("Nesting", "Waste_Layer", "zWaste", "")

        scrap = XMLReadSetting("Nesting", "Draw_CutOff", "False", "")
        chkCutOff.Checked = scrap
        scraps = XMLReadSetting("Nesting", "Scrap_CutOffWider", "10", "")
        txtCutOffWider.Text = scraps
        scraps = XMLReadSetting("Nesting", "Scrap_LineSpacing", "8", "")
        txtLineSpacing.Text = scraps
        scraps = XMLReadSetting("Nesting", "CutOff_Layer", "0CutOfflines", "")
        txtlinesLayer.Text = scraps

        scrap = XMLReadSetting("Nesting", "TrimSheet", "False", "")
        chkTrim.Checked = scrap
        scraps = XMLReadSetting("Nesting", "TrimAllowance", ".06", "")
        txtTrimAllowance.Text = scraps
        scraps = XMLReadSetting("Nesting", "Trim_Layer", "0Waste", "")
        txtTrimLayer.Text = scraps

        ' Sizes the form to the group box plus 40 pixels, leaving room for the window frame.
        Me.Height = GroupBox1.Height + 40

    End Sub


    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Key names here must match those read in frmWaste_Load exactly, or the saved values will
        ' not be picked up on the next load.
        XMLWriteSettings("Nesting", "Draw_Scrap", chkDrawScrap.Checked, "")
        XMLWriteSettings("Nesting", "Scrap_SqIn", txtScrpsqin.Text, "")
        XMLWriteSettings("Nesting", "Waste_Layer", txtWasteLayer.Text, "")
        XMLWriteSettings("Nesting", "Draw_CutOff", chkCutOff.Checked, "")
        XMLWriteSettings("Nesting", "Scrap_CutOffWider", txtCutOffWider.Text, "")
        XMLWriteSettings("Nesting", "Scrap_LineSpacing", txtLineSpacing.Text, "")
        XMLWriteSettings("Nesting", "CutOff_Layer", txtlinesLayer.Text, "")

        XMLWriteSettings("Nesting", "TrimSheet", chkTrim.Checked, "")
        XMLWriteSettings("Nesting", "TrimAllowance", txtTrimAllowance.Text, "")
        XMLWriteSettings("Nesting", "Trim_Layer", txtTrimLayer.Text, "")

        Me.Close()

    End Sub
End Class
