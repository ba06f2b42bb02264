''' <summary>
''' Builds and checks dash-separated numeric user codes. Encode turns each character into its code
''' point times a multiplier, and Decode reverses this by division. MakeuserCode encodes the start
''' of the user name, its reversed end, today's date, the program level and the version, each with
''' its own multiplier. GetUserName splits a code at the same field positions and decodes each part
''' with the matching multiplier. It then compares the result with the given name and version, fills
''' the public fields, and rejects codes dated too far before the build date.
''' </summary>
Public Class clsKeyGen
    ''' <summary>
    ''' If Trial then IS_PRO = FAlse
    ''' </summary>
    Public isPro As Boolean
    ''' <summary>
    '''  6 Sets of code in the format 
    ''' </summary>
    Public UserCode As String
    ''' <summary>
    ''' DisplayName
    ''' </summary>
    Public UserName As String
    ''' <summary>
    ''' versionDate
    ''' </summary>
    Public UserDate As Date
    ''' <summary>
    ''' Programme Level 
    ''' </summary>
    Public ProgramLevel As String
    ''' <summary>
    ''' Single version Nuber 
    ''' </summary>
    Public VersionNumber As String
    ''' <summary>
    ''' Passed a string and converts it into the numerical set required to makethe code set. for later review
    ''' </summary>
    ''' <param name="input"></param>
    ''' <param name="RamdomNo">base mutiplyer for Making string </param>
    ''' <returns></returns>
    Public Function Encode(input As String, RamdomNo As Integer) As String
        ' Each character becomes one field; for example "AB" with multiplier 2 gives 65*2 and
        ' 66*2, so "130-132" once the trailing dash is trimmed.
        Dim temS As String
        Dim EncodeSting As String
        temS = ""
        EncodeSting = input
        For Each CC In EncodeSting
            Dim valu As Integer
            valu = (AscW(CC) * RamdomNo)
            temS += valu.ToString & "-"
        Next
        Return temS.Trim("-")
    End Function
    Public Function Decode(encodedString As String, RamdomNo As Integer) As String
        Dim xnno As Integer
        Dim decodeString As String
        decodeString = ""
        'following Decodes the String
        For Each v As String In encodedString.Split("-")
            ' Pieces that are not integers are skipped rather than decoded, such as the empty
            ' piece left by a trailing dash.
            If Integer.TryParse(v, xnno) Then
                Dim ChrNo As Integer
                ' Dividing by the multiplier recovers the code point, and CInt rounds the
                ' quotient, so 130 with multiplier 2 yields 65, which is "A".
                ChrNo = CInt(xnno / RamdomNo)
                decodeString += ChrW(ChrNo)
            End If
        Next
        Return decodeString
    End Function
    Public Function MakeuserCode(UserName As String, ProLevel As String, VerNo As String)
        Dim SNo As Integer
        Dim yrs As String
        Dim EDate As String

        Dim UsNm As String
        Dim UsTmp1 As String
        Dim UsTmp2 As String
        Dim sCode As String
        Dim sdate As String
        Dim sPro As String
        Dim sVer As String

        ' The date is always eight digits, so it always encodes to eight fields.
        yrs = Date.Now.ToString("yyyyMMdd")
        sdate = Encode(yrs, 12)
        sPro = Encode(ProLevel, 16)
        sVer = Encode(VerNo, 14)
        UsNm = UserName.Replace(" ", "")
        If UsNm.Length < 5 Then
            MessageBox.Show("Not long Enough")
        End If
        'Add the first 5 letters of the user name start
        For SNo = 0 To 4
            UsTmp1 += UsNm(SNo)
        Next
        ' reverse the last five letters end
        For SNo = UsNm.Length - 1 To UsNm.Length - 5 Step -1
            UsTmp2 += UsNm(SNo)
        Next
        ' For "ABCDEFGH" the fragments are "ABCDE" and "HGFED", five fields each. With a
        ' one-character level and version the full code has 20 fields, in the order name start,
        ' reversed name end, date, level, version.
        sCode = Encode(UsTmp1, 123)
        EDate = Encode(UsTmp2, 28)
        Console.WriteLine(sCode.Length)
        Console.WriteLine(EDate.Length)
        Return sCode & "-" & EDate & "-" & sdate & "-" & sPro & "-" & sVer
    End Function
    Public Function GetUserName(Code As String, UserName As String, VerNo As String)
        Dim SNo As Integer
        Dim Usr As String
        Dim sCode As String
        Dim EDate As String
        Dim ETest As String
        Dim sdate As String
        Dim sPro As String
        Dim UsTmp1 As String
        Dim UsTmp2 As String
        Dim sVer As String
        Dim blnReturn As Boolean = False
        ' The trail object is created and its first-run call made before any input is checked, so
        ' this happens even for empty input.
        Dim trail As New clsTrail
        trail.FirstRunDate()
        If Code = "" Or UserName = "" Then
            Return False
        End If
        Dim usrCodeAry As String()
        usrCodeAry = Code.Split("-")
        ' Fewer than 20 fields cannot hold the 5+5+8+1+1 layout that MakeuserCode produces for a
        ' one-character level and version.
        If usrCodeAry.Length < 20 Then Return False
        ' Fields 10 to 17 hold the date digits, 5 to 9 the reversed name end, 0 to 4 the name
        ' start, 18 the level and 19 the version. The trailing dash on each piece does no harm
        ' because Decode skips empty pieces.
        For SNo = 10 To 17
            sVer += usrCodeAry(SNo) & "-"
        Next
        sVer.Trim("-")
        For SNo = 5 To 9
            EDate += usrCodeAry(SNo) & "-"
        Next
        EDate.Trim("-")
        For SNo = 0 To 4
            sCode += usrCodeAry(SNo) & "-"
        Next
        EDate.Trim("-")
        For SNo = 19 To 19
            sPro += usrCodeAry(SNo) & "-"
        Next
        sPro.Trim("-")
        For SNo = 18 To 18
            sdate += usrCodeAry(SNo) & "-"
        Next
        sdate.Trim("-")

        Dim CodeDate As String
        Dim cCode As String
        Dim cDatea As String
        Dim cProLevela As String
        Dim cveNumber As String

        ' Each part is decoded with the multiplier MakeuserCode used for it, and the level and
        ' version are kept in the public fields.
        CodeDate = Decode(sVer, 12)
        cCode = Decode(sCode, 123)
        cDatea = Decode(EDate, 28)
        ProgramLevel = Decode(sdate, 16)
        VersionNumber = Decode(sPro, 14)
        If UserName.Length < 5 Then
            Return False
        End If
        'Add the first 5 letters of the user name start
        For SNo = 0 To 4
            UsTmp1 += UserName(SNo)
        Next
        ' reverse the last five letters end
        For SNo = UserName.Length - 1 To UserName.Length - 5 Step -1
            UsTmp2 += UserName(SNo)
        Next
        ' The program level is decoded but not compared, so success needs both name fragments and
        ' the version to match. The function declares no return type, so the Boolean comes back as
        ' Object.
        If UsTmp1 = cCode And UsTmp2 = cDatea And VerNo = VersionNumber Then
            blnReturn = True
        End If
        ' ParseExact throws unless the decoded date is exactly eight yyyyMMdd digits.
        UserDate = Date.ParseExact(CodeDate, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture)
        Dim asm = System.Reflection.Assembly.GetExecutingAssembly()
        Dim attr As System.Reflection.AssemblyDescriptionAttribute
        attr = System.Attribute.GetCustomAttribute(asm, GetType(System.Reflection.AssemblyDescriptionAttribute))
        Dim Versiondate As String = "N/A"
        If Not attr Is Nothing Then
            Versiondate = attr.Description
        End If
        Dim varTempDate As Date = Date.Today
        ' The build date comes from the assembly description attribute and must also be yyyyMMdd
        ' for ParseExact.
        varTempDate = Date.ParseExact(Versiondate, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture)
        ' A code issued more than 365 days before the build date fails even when the name matches:
        ' a 366-day gap is rejected, while 365 passes.
        Dim daysDifference = (varTempDate - UserDate).Days
        If daysDifference > 365 Then
            MessageBox.Show("The User codes are for an older version")
            Return False
        End If

        ' For one specific user name, a false result from the trail time check clears an otherwise
        ' successful match.
        If UserName = "GALREDOR Software" Then
            Dim temp = trail.CheckTime()
            If temp = False Then
                blnReturn = False
            End If
        End If


        Return blnReturn
    End Function
End Class
