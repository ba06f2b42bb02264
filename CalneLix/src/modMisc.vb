Imports System.Runtime.InteropServices

Module modMisc
    Structure RECT
        Public left As Integer
        Public top As Integer
        Public right As Integer
        Public bottom As Integer
    End Structure

    Private Const DWMWA_EXTENDED_FRAME_BOUNDS As Integer = 9

    <DllImport("dwmapi", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)>
    Function DwmGetWindowAttribute(ByVal hwnd As IntPtr, ByVal dwAttribute As Integer, ByRef pvAttribute As RECT, ByVal cbAttribute As Integer) As Integer
    End Function

    <DllImport("user32.dll")> Function GetWindowRect(ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Boolean
    End Function

    ''' <summary>
    ''' Estimates display scaling from the ratio of the DWM extended frame width to the
    ''' GetWindowRect width, turned into a percent floored to a multiple of 25, adding 25 unless
    ''' FormBorderStyle is None. For example, widths 300 and 200 give 1.5, then 150/25=6, 6*25=150,
    ''' plus 25 for a bordered form gives 175.
    ''' </summary>
    Public Function GetScalingPercent(ByVal frm As Form) As Integer
        Dim ShadowRect As New RECT
        DwmGetWindowAttribute(frm.Handle, DWMWA_EXTENDED_FRAME_BOUNDS, ShadowRect,
                              Marshal.SizeOf(ShadowRect))
        Dim FormRect As New RECT
        GetWindowRect(frm.Handle, FormRect)

        ' Int floors before multiplying back by 25, so a ratio of 1.74 gives 6.96, which floors to
        ' 6, then 150 rather than 175.
        Return CInt(Int(CDbl((ShadowRect.right - ShadowRect.left) / (FormRect.right - FormRect.left)) * 100 / 25) * 25 _
                    + If(CInt(frm.FormBorderStyle) = 0, 0, 25))
    End Function
    ''' <summary>
    ''' Returns True as soon as the form's top-left corner lies inside the working area of any
    ''' screen, edges included; the rest of the form may still be off-screen.
    ''' </summary>
    Public Function IsOnScreen(ByVal form As Form) As Boolean
        Dim screens() As Screen = Screen.AllScreens
        For Each screen As Screen In screens
            Dim formRectangle As New Drawing.Point((form.Left + form.Width) / 2, (form.Top + form.Height) / 2)
            If form.Left >= screen.WorkingArea.X And form.Left <= screen.WorkingArea.X + screen.WorkingArea.Width Then
                If form.Top >= screen.WorkingArea.Y And form.Top <= screen.WorkingArea.Y + screen.WorkingArea.Height Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Reads SettingsFolder\Drawers\Styles\&lt;Style&gt;.xml and deserializes it as clsDrawerStyle;
    ''' the declared return type is Object, so callers must cast, and a missing file throws from
    ''' ReadAllText.
    ''' </summary>
    Public Function getDrawerStyleControl(ByVal Style As String)
        Dim strDrawerStyle As String
        Dim drawerStyle As New clsDrawerStyle
        strDrawerStyle = System.IO.File.ReadAllText(SettingsFolder & "\Drawers\Styles\" & Style & ".xml")
        Dim xmlS As New Xml.Serialization.XmlSerializer(GetType(clsDrawerStyle))
        Dim srS As New IO.StringReader(strDrawerStyle)
        drawerStyle = xmlS.Deserialize(srS)
        Return drawerStyle
    End Function
    ''' <summary>
    ''' Same steps as getDrawerStyleControl, but reads Drawers\Brands\&lt;Brand&gt;.xml into a
    ''' clsDrawers.
    ''' </summary>
    Public Function getDrawerBrandControl(ByVal Brand As String)
        Dim strDrawerBrand As String
        Dim drawerBrand As New clsDrawers
        strDrawerBrand = System.IO.File.ReadAllText(SettingsFolder & "\Drawers\Brands\" & Brand & ".xml")
        Dim xmlS As New Xml.Serialization.XmlSerializer(GetType(clsDrawers))
        Dim srS As New IO.StringReader(strDrawerBrand)
        drawerBrand = xmlS.Deserialize(srS)
        Return drawerBrand
    End Function

End Module
