Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Edits a drill bank setup (clsDrillBank), the PostFolder\post\&lt;name&gt;.xml that a post's
''' DrillBank names and modDrillBank.drillbank reads: the spacing and the spindles along X and Y.
''' </summary>
Public Class frmDrillBankSetup

    Private Sub frmDrillBankSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetColumns(dgvDrillsX)
        SetColumns(dgvDrillsY)
        LoadBanks()
    End Sub

    Private Sub frmDrillBankSetup_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposed so the next ShowDialog lists the files again.
        Me.Dispose()
    End Sub

    Private Sub SetColumns(dgv As DataGridView)
        dgv.Columns.Clear()
        dgv.Columns.Add("X", "X")
        dgv.Columns.Add("Y", "Y")
        dgv.Columns.Add("Diameter", "Diameter")
        dgv.Columns.Add("Binary", "Binary")
        dgv.Columns.Add("DrillName", "Drill Name")
    End Sub

    ''' <summary>
    ''' Lists the .xml files of the post folder, as frmPost.loadDrill does.
    ''' </summary>
    Private Sub LoadBanks()
        cboBank.Items.Clear()
        If Not Directory.Exists(PostFolder & "\post") Then Exit Sub
        For Each filePath As String In Directory.GetFiles(PostFolder & "\post")
            If Path.GetExtension(filePath) = ".xml" Then
                cboBank.Items.Add(Path.GetFileNameWithoutExtension(filePath))
            End If
        Next
    End Sub

    Private Sub cboBank_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBank.SelectedIndexChanged
        If cboBank.SelectedIndex < 0 Then Exit Sub
        Dim bank As clsDrillBank
        Dim reg As New XmlSerializer(GetType(clsDrillBank))
        Try
            Using fs As New FileStream(PostFolder & "\post\" & cboBank.SelectedItem & ".xml", FileMode.Open)
                bank = DirectCast(reg.Deserialize(fs), clsDrillBank)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        End Try
        txtSpacingX.Text = bank.DrillSpacingX
        txtSpacingY.Text = bank.DrillSpacingY
        ShowDrills(dgvDrillsX, bank.Drills_X)
        ShowDrills(dgvDrillsY, bank.drills_Y)
    End Sub

    Private Sub ShowDrills(dgv As DataGridView, drills As List(Of Drill_Bank))
        dgv.Rows.Clear()
        For Each d As Drill_Bank In drills
            dgv.Rows.Add(d.X, d.Y, d.Diameter, d.Binary, d.DrillName)
        Next
    End Sub

    Private Function ReadDrills(dgv As DataGridView) As List(Of Drill_Bank)
        Dim drills As New List(Of Drill_Bank)
        For Each row As DataGridViewRow In dgv.Rows
            If row.IsNewRow Then Continue For
            Dim d As New Drill_Bank
            d.X = Val("" & row.Cells(0).Value)
            d.Y = Val("" & row.Cells(1).Value)
            d.Diameter = Val("" & row.Cells(2).Value)
            d.Binary = Val("" & row.Cells(3).Value)
            d.DrillName = "" & row.Cells(4).Value
            drills.Add(d)
        Next
        Return drills
    End Function

    ''' <summary>
    ''' The sample bank of modDrillBank.MakeDrillFile (five 0.197 drills each way at 1.25), to
    ''' start a new one from.
    ''' </summary>
    Private Sub btnSample_Click(sender As Object, e As EventArgs) Handles btnSample.Click
        MakeDrillFile()
        LoadBanks()
        cboBank.SelectedIndex = cboBank.Items.IndexOf("DrillBankSample")
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim bankName As String = cboBank.Text.Trim
        If bankName = "" Then
            MessageBox.Show("The drill bank needs a name")
            Exit Sub
        End If
        Dim bank As New clsDrillBank
        bank.DrillSpacingX = Val(txtSpacingX.Text)
        bank.DrillSpacingY = Val(txtSpacingY.Text)
        bank.Drills_X = ReadDrills(dgvDrillsX)
        bank.drills_Y = ReadDrills(dgvDrillsY)
        bank.NumDrillsX = bank.Drills_X.Count
        bank.NumDrillsY = bank.drills_Y.Count

        ' Written as MakeDrillFile writes it: a StringWriter's utf-16 header made utf-8.
        Dim reg As New XmlSerializer(GetType(clsDrillBank))
        Dim writer As New StringWriter()
        reg.Serialize(writer, bank)
        File.WriteAllText(PostFolder & "\post\" & bankName & ".xml", writer.ToString().Replace("utf-16", "utf-8"))
        LoadBanks()
        cboBank.Text = bankName
    End Sub
End Class
