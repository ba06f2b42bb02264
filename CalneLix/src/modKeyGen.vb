Imports System.Net.Sockets
Module modKeyGen
    Public FreeUasage As Integer
    Public isPro As Boolean = False
    Public isLite As Boolean = False

    Public Function DeCode(ByVal enterUser As String, ByVal enterKey As String) As Boolean
        Dim i As Integer
        Dim sTemp() As String
        Dim bTemp As String
        Dim nMax As Integer
        Dim nLen As Integer
        Dim nAdd As Long
        Dim nCorrectLen As Integer = 3

        DeCode = False
        enterUser.Replace(" ", "")
        FreeUasage = 25

        nMax = 2

        nLen = enterUser.Length

        ' Find unique number based on first two letters of user name
        For i = 1 To nLen - 1
            nAdd = nAdd + Asc(Mid(enterUser, i, 1)) + Asc(Mid(enterUser, i + 1, 1))
        Next

        sTemp = enterKey.Split("-")

        If nLen <= nCorrectLen Then
            Exit Function
        End If

        ' Find four digit code by reversing the key
        For i = 0 To nCorrectLen
            On Error Resume Next
            bTemp = bTemp & Chr((CDbl(sTemp(i)) - (1000& + nAdd)) / Asc(Mid(enterUser, nLen - i, 1)))
        Next

        ' Make sure the key length and the last number are correct

        If CLng(sTemp(UBound(sTemp))) \ nMax - 1000& <> nLen Then
            Return False
        End If

        ' See if the keys are identical
        If bTemp <> Left(enterUser, 4) Then
            Return False
        Else
            Return True

        End If

    End Function
    Public Function DeCodeLite(ByVal enterUser As String, ByVal enterKey As String) As Boolean
        Dim i As Integer
        Dim sTemp() As String
        Dim bTemp As String
        Dim nMax As Integer
        Dim nLen As Integer
        Dim nAdd As Long
        Dim nCorrectLen As Integer = 3

        DeCodeLite = False
        enterUser.Replace(" ", "")
        FreeUasage = 25

        nMax = 3

        nLen = enterUser.Length

        ' Find unique number based on first two letters of user name
        For i = 1 To nLen - 1
            nAdd = nAdd + Asc(Mid(enterUser, i, 1)) + Asc(Mid(enterUser, i + 1, 1))
        Next

        sTemp = enterKey.Split("-")

        If nLen <= nCorrectLen Then
            Exit Function
        End If

        ' Find four digit code by reversing the key
        For i = 0 To nCorrectLen
            On Error Resume Next
            bTemp = bTemp & Chr((CDbl(sTemp(i)) - (1000& + nAdd)) / Asc(Mid(enterUser, nLen - i, 1)))
        Next

        ' Make sure the key length and the last number are correct

        If CLng(sTemp(UBound(sTemp))) \ nMax - 1000& <> nLen Then
            Return False
        End If

        ' See if the keys are identical
        If bTemp <> Left(enterUser, 4) Then
            Return False
        Else
            Return True

        End If

    End Function

    Private Sub GetTime(ByVal host As String)
        Try
            Dim server As New TcpClient(host, 13)
            Dim stream As New IO.StreamReader(server.GetStream())
            Dim timeString As String = stream.ReadToEnd
            stream.Close()

            Dim year As Integer = Integer.Parse(timeString.Substring(1, 5))
            Dim month As Integer = Integer.Parse(timeString.Substring(7, 2))
            Dim day As Integer = Integer.Parse(timeString.Substring(10, 2))
            Dim hour As Integer = Integer.Parse(timeString.Substring(13, 2))
            Dim minute As Integer = Integer.Parse(timeString.Substring(16, 2))
            Dim second As Integer = Integer.Parse(timeString.Substring(19, 2))
            Dim GMT As Integer = Integer.Parse(timeString.Substring(22, 2))
            Dim savingsTime As Integer = AscW(timeString(7))

        Catch ex As SocketException
        Catch ex As Exception
        End Try
    End Sub

End Module
