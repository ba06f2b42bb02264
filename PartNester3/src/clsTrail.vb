''' <summary>
''' Tracks a trial limit in a per-user registry value. DayorTime selects the mode: 0 means elapsed
''' days since the first run, and anything else means a usage counter. Whichever mode runs
''' FirstRunDate must also be the one in effect for CheckTime, AddUsage and GetRemaining, because
''' they read the same stored value in that mode's format. The key name is derived from SubKey.
''' </summary>
Public Class clsTrail
    Public SubKey As String = Application.ProductName
    Public DayorTime As Integer = 0
    Public MaxTime As Integer = 180
    ''' <summary>
    ''' Builds the key name by joining the decimal value of every UTF-16 byte of SubKey. For
    ''' example, the character A gives bytes 65 and 0, which become "650". The value argument does
    ''' not affect the result.
    ''' </summary>
    Private Function Encrypt(value As String) As String
        Dim pwArray() As Byte = System.Text.Encoding.Unicode.GetBytes(SubKey)
        Dim response As String = ""
        For t = 0 To pwArray.Count - 1
            response &= pwArray(t).ToString
        Next
        Return response
    End Function
    Public Sub FirstRunDate()

        Dim key = Encrypt(SubKey)
        ' GetValue returns Nothing when the key does not exist yet, so a value is written only the
        ' first time.
        Dim value As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & key, "Value", "First")
        Dim giveValue As String = DateTime.Now.ToBinary.ToString
        If value Is Nothing Then
            If DayorTime = 0 Then

                My.Computer.Registry.CurrentUser.CreateSubKey(key)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & key, "Value", giveValue)
            Else
                My.Computer.Registry.CurrentUser.CreateSubKey(key)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & key, "Value", "0")
            End If
        End If
    End Sub
    Public Function CheckTime() As Boolean
        Dim key2 = Encrypt(SubKey)
        Dim value2 As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & key2, "Value", "First")
        If value2 Is Nothing Then
        End If
        ' In day mode, the stored DateTime.ToBinary text is turned back into a date. The limit is
        ' passed once the elapsed days exceed MaxTime, for example 181 against 180.
        If DayorTime = 0 Then
            Dim t = DateTime.FromBinary(Val(value2))
            Dim c = DateTime.Now - t
            Dim totalD = c.TotalDays
            If totalD > MaxTime Then
                Return False
            End If
        Else
            ' In usage mode, the stored text is compared numerically with MaxTime.
            If value2 > MaxTime Then
                Return False
            End If
        End If
        Return True
    End Function

    Sub AddUsage(Newvalue As Object)
        Dim key2 = Encrypt(SubKey)
        Dim value2 As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & key2, "Value", "First")
        ' VB's + on a String adds numerically when Newvalue is a number, and the sum is written
        ' back.
        value2 += Newvalue
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\" & key2, "Value", value2)
    End Sub

    Function GetRemaining() As String
        Dim key2 = Encrypt(SubKey)
        Dim value2 As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & key2, "Value", "First")
        If DayorTime = 0 Then
            Dim t = DateTime.FromBinary(Val(value2))
            Dim c = DateTime.Now - t
            Dim totalD = c.TotalDays

            ' For example, 180 minus 30.5 elapsed days returns 149.5 as text.
            Return (MaxTime - totalD)
        Else
            Return (MaxTime - value2)
        End If
    End Function
End Class
