Imports System
Imports System.IO


Module modKeyGen
    Public FreeUasage As Integer
    Public isPro As Boolean = False
    Public isLite As Boolean = False
    Public JustDoors As Boolean = False

    Public Function DeCode(ByVal enterUser As String, ByVal enterKey As String) As Boolean
        Dim L As Integer '' username loop
        Dim alphaN As String() '' holds the x-number AlphaNumeric = split(key, "-")
        Dim str As String '' var to hold the x-number string

        Dim TempE As String
        Dim first As Integer '' username length
        Dim Tempi As Long
        Dim multy As Integer '' mult the length by to get the last # in key
        Dim lastnum As Integer
        Dim key As String
        key = enterUser
        Dim TrialT As New clsTrail
        TrialT.FirstRunDate() ''check/start trial date
        Dim isOldversion = CheckOldVersion(enterUser, enterKey)
        lastnum = 3 '' length of user - 1
        DeCode = False

        enterUser.Replace(" ", "")
        FreeUasage = 25
        multy = 2 ''longest case single(3valid number) mult = 1
        first = enterUser.Length

        For L = 1 To first - 1
            Tempi = Tempi + Asc(Mid(enterUser, L, 1)) + Asc(Mid(enterUser, L + 1, 1))
        Next

        alphaN = enterKey.Split("-"c)


        '' we have lenght, begin making number to decode key
        If first <= lastnum Then DeCode = False : TempE = "incorrect key" : Exit Function
        For L = 0 To lastnum
            On Error Resume Next
            str = str & Chr((CDbl(alphaN(L)) - (1000 + Tempi)) \ Asc(Mid(enterUser, first - L, 1)))
        Next

        If (CLng(alphaN(UBound(alphaN)))) \ multy - 1000 <> first Then

            DeCode = False
            If isOldversion Then '' may still be run above code just in case 
            Else Return DeCode
            End If
        End If
        If str <> Left(enterUser, 4) Then
            DeCode = False
            TempE = "Bad Key Code"
        Else 'start deCodeing
            If key = "GALREDOR Software" Or isOldversion Then
                If TrialT.CheckTime() = False Then DeCode = False : Exit Function ''CheckTrial
            End If
            DeCode = True


        End If

    End Function

    Public Function DeCodeLite(ByVal enterUser As String, ByVal enterKey As String) As Boolean
        Dim L As Integer '' username loop
        Dim alphaN As String() '' holds the x-number AlphaNumeric = split(key, "-")
        Dim str As String '' var to hold the x-number string

        Dim TempE As String
        Dim first As Integer '' username length
        Dim Tempi As Long
        Dim multy As Integer '' mult the length by to get the last # in key
        Dim lastnum As Integer
        Dim key As String
        key = enterUser
        Dim TrialT As New clsTrail
        TrialT.FirstRunDate() ''check/start trial date
        Dim isOldversion = CheckOldVersion(enterUser, enterKey)
        lastnum = 3 '' length of user - 1
        DeCodeLite = False

        enterUser.Replace(" ", "")
        FreeUasage = 25
        multy = 3 ''longest case single(3valid number) mult = 1
        first = enterUser.Length

        For L = 1 To first - 1
            Tempi = Tempi + Asc(Mid(enterUser, L, 1)) + Asc(Mid(enterUser, L + 1, 1))
        Next

        alphaN = enterKey.Split("-"c)


        '' we have lenght, begin making number to decode key
        If first <= lastnum Then DeCodeLite = False : TempE = "incorrect key" : Exit Function
        For L = 0 To lastnum
            On Error Resume Next
            str = str & Chr((CDbl(alphaN(L)) - (1000 + Tempi)) \ Asc(Mid(enterUser, first - L, 1)))
        Next

        If (CLng(alphaN(UBound(alphaN)))) \ multy - 1000 <> first Then

            DeCodeLite = False
            If isOldversion Then
                MessageBox.Show("This key code is for an older version.  If you have purchased with in a year please send an email to info@calnelix.example for an updated code.")
            Else
                Return DeCodeLite
            End If
        End If
        If str <> Left(enterUser, 4) Then
            DeCodeLite = False
            TempE = "Bad Key Code"
        Else 'start deCodeing
            DeCodeLite = True


        End If

    End Function

    Public Function DeCodeJustDoors(ByVal enterUser As String, ByVal enterKey As String) As Boolean
        Dim L As Integer '' username loop
        Dim alphaN As String() '' holds the x-number AlphaNumeric = split(key, "-")
        Dim str As String '' var to hold the x-number string

        Dim TempE As String
        Dim first As Integer '' username length
        Dim Tempi As Long
        Dim multy As Integer '' mult the length by to get the last # in key
        Dim lastnum As Integer
        Dim key As String
        key = enterUser
        Dim TrialT As New clsTrail
        TrialT.FirstRunDate() ''check/start trial date
        Dim isOldversion = CheckOldVersion(enterUser, enterKey)
        lastnum = 4 '' length of user - 1
        DeCodeJustDoors = False

        enterUser.Replace(" ", "")
        FreeUasage = 25
        multy = 4 ''longest case single(3valid number) mult = 1
        first = enterUser.Length

        For L = 1 To first - 1
            Tempi = Tempi + Asc(Mid(enterUser, L, 1)) + Asc(Mid(enterUser, L + 1, 1))
        Next

        alphaN = enterKey.Split("-"c)


        '' we have lenght, begin making number to decode key
        If first <= lastnum Then DeCodeJustDoors = False : TempE = "incorrect key" : Exit Function
        For L = 0 To lastnum
            On Error Resume Next
            str = str & Chr((CDbl(alphaN(L)) - (1000 + Tempi)) \ Asc(Mid(enterUser, first - L, 1)))
        Next

        If (CLng(alphaN(UBound(alphaN)))) \ multy - 1000 <> first Then

            DeCodeJustDoors = False
            If isOldversion Then
                MessageBox.Show("This key code is for an older version.  If you have purchased with in a year please send an email to info@calnelix.example for an updated code.")
            Else
                Return DeCodeJustDoors
            End If
        End If
        If str <> Left(enterUser, 4) Then
            DeCodeJustDoors = False
            TempE = "Bad Key Code"
        Else 'start deCodeing
            DeCodeJustDoors = True


        End If

    End Function

    Private Function CheckOldVersion(ByVal enterUser As String, ByVal enterKey As String) As Boolean
        Dim L As Integer '' username loop
        Dim alphaN As String() '' holds the x-number AlphaNumeric = split(key, "-")
        Dim str As String '' var to hold the x-number string

        Dim first As Integer '' username length
        Dim Tempi As Long
        Dim multy As Integer '' mult the length by to get the last # in key
        Dim lastnum As Integer
        Dim key As String
        key = enterUser
        Dim TrialT As New clsTrail
        TrialT.FirstRunDate() ''check/start trial date
        lastnum = 3 '' length of user - 1

        enterUser.Replace(" ", "")
        FreeUasage = 25
        multy = 3 ''longest case single(3valid number) mult = 1
        first = enterUser.Length

        For L = 1 To first - 1
            Tempi = Tempi + Asc(Mid(enterUser, L, 1)) + Asc(Mid(enterUser, L + 1, 1))
        Next

        alphaN = enterKey.Split("-"c)


        '' we have lenght, begin making number to decode key
        If first <= lastnum Then Return False
        For L = 0 To lastnum
            On Error Resume Next
            str = str & Chr((CDbl(alphaN(L)) - (1000 + Tempi)) \ Asc(Mid(enterUser, first - L, 1)))
        Next

        If (CLng(alphaN(UBound(alphaN)))) \ multy - 1000 <> first Then

            Return False

        Else 'start deCodeing
            If str <> Left(enterUser, 4) Then
                Return False

            Else
                Return True
            End If


        End If

    End Function

    Private Function DateValid()
        Dim FileName = SettingsFolder & "\Vectric.lua"
        If Not IO.File.Exists(FileName) Then Return False
        Dim myStringLines() As String = IO.File.ReadAllLines(FileName)
        Dim S As String = myStringLines(1).Replace("--+", "")
        Dim L As Integer
        If S = "-8585339206779732947" Then
            myStringLines(1) = "--+" & DateTime.Now.ToBinary.ToString
            S = Date.Now.ToBinary.ToString
            For L = 0 To myStringLines.Length - 1
                If L = 0 Then
                    My.Computer.FileSystem.WriteAllText(FileName, myStringLines(L) & vbCrLf, False)
                Else
                    My.Computer.FileSystem.WriteAllText(FileName, myStringLines(L) & vbCrLf, True)
                End If

            Next
        Else
        End If
        Dim SavedDate As DateTime = Date.FromBinary(Val(S))
        Dim NewDate As TimeSpan
        NewDate = DateTime.Now - SavedDate
        Dim days As Double = NewDate.TotalDays

        If days > 180 Then Return False
        Return True
    End Function

    Public Function IsOnScreen(form As Form) As Boolean
        Dim screens = Screen.AllScreens
        Dim thisScreen As Screen
        For Each thisScreen In screens

            Dim formRectangle = New Drawing.Point(((form.Left + form.Width) / 2), ((form.Top + form.Height) / 2))

            If form.Left > thisScreen.WorkingArea.X And form.Left < (thisScreen.WorkingArea.X + thisScreen.WorkingArea.Width) Then
                If form.Top > thisScreen.WorkingArea.Y And form.Top < (thisScreen.WorkingArea.Y + thisScreen.WorkingArea.Height) Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
End Module
