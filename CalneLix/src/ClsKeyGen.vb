Imports System.DirectoryServices
Imports Microsoft.Win32
Imports System
Imports System.Globalization
Imports System.Reflection
''' <summary>
''' Builds and checks user codes. A code is the encoded first five and last five characters of the
''' user name, the issue date, the program level and the version, all joined by hyphens.
''' </summary>
Public Class clsKeyGen


    Public isPro As Boolean
    Public UserCode As String
    Public UserName As String
    Public UserDate As DateTime
    Public ProgramLevel As String
    Public VersionNumber As String
    ''' <summary>
    ''' Each character's UTF-16 code is multiplied by RamdomNo, and the products are joined with
    ''' hyphens. For example, "AB" with 12 gives 65*12=780 and 66*12=792, producing "780-792".
    ''' </summary>
    Public Function Encode(ByVal input As String, ByVal RamdomNo As Integer) As String
        Dim ret As String = ""
        For Each ch As Char In input
            '-Calculate the charCode for current char
            Dim asc As Integer = AscW(ch)
            '-Incorporate RamdomNo into char code by multiplying
            Dim newAsc As Integer = asc * RamdomNo
            '-Combine now
            ret &= newAsc.ToString() & "-"
        Next
        Return ret.Trim("-"c)
    End Function


    ''' <summary>
    ''' Parts that are not integers, such as an empty part from a trailing hyphen, are skipped. The
    ''' division yields a Double that is converted back to Integer, so the multiplier must equal the
    ''' one used by Encode.
    ''' </summary>
    Public Function Decode(ByVal encodedString As String, ByVal RamdomNo As Integer) As String
        Dim ret As String = ""
        '-Break the encodedString into parts using (-) as seperator
        Dim charCodeParts() As String = encodedString.Split("-"c)
        For Each charCodePart In charCodeParts
            Dim charCode As Integer
            If (Integer.TryParse(charCodePart, charCode)) Then
                '- Recreate original char code
                Dim originalCharCode As Integer = charCode / RamdomNo
                '- Combine
                ret &= ChrW(originalCharCode)
            End If
        Next
        Return ret
    End Function

    ''' <summary>
    ''' The multipliers are fixed: 123 for the first five characters, 28 for the last five, 12 for
    ''' the date, 16 for the level and 14 for the version. An eight-character date plus
    ''' single-character level and version gives 5+5+8+1+1=20 parts, the layout GetUserName reads.
    ''' </summary>
    Public Function MakeuserCode(ByVal UserName As String, ByVal ProLevel As String, ByVal VerNo As String)
        Dim iv As Integer
        Dim xTrim As String
        Dim foot As String
        Dim head As String
        Dim ramDateNum As String
        Dim ramDateStr As String
        Dim proLevelStr As String
        Dim verStr As String
        Dim XUserName As String
        Dim remake As String
        ramDateStr = DateTime.Now.ToString("yyyyMMdd")
        proLevelStr = Encode(ProLevel, 16)
        verStr = Encode(VerNo, 14)
        XUserName = UserName.Replace(" ", "")
        head = Nothing
        foot = Nothing
        If XUserName.Length < 5 Then MessageBox.Show("Not long Enough")
        ramDateNum = Encode(ramDateStr, 12)
        For iv = 0 To 4
            head = head & XUserName(iv)
        Next
        ' The last five characters are taken in reverse order, so "Jonathan" gives head "Jonat"
        ' and foot "nahta".
        For iv = (XUserName.Length - 1) To (XUserName.Length - 5) Step -1
            foot = foot & XUserName(iv)
        Next
        xTrim = Encode(head, 123)
        remake = Encode(foot, 28)
        Console.WriteLine(xTrim.Length)
        Console.WriteLine(remake.Length)
        Return (xTrim & "-" & remake & "-" & ramDateNum & "-" & proLevelStr & "-" & verStr)
    End Function

    ''' <summary>
    ''' Returns a Boolean. Parts 0-4 decode with 123 to the name's first five characters, parts 5-9
    ''' decode with 28 to the reversed last five, parts 10-17 decode with 12 to the date, part 18 is
    ''' the level and part 19 is the version.
    ''' </summary>
    Public Function GetUserName(ByVal Code As String, ByVal UserName As String, ByVal VerNo As String)
        Dim iv As Integer
        Dim nameArray As String()
        Dim V1 As String
        Dim V2 As String
        Dim V3 As String
        Dim foot As String
        Dim head As String
        Dim proLevelStr As String
        Dim verStr As String
        Dim XUserName As String
        Dim valid As Boolean = False
        nameArray = Code.Split("-"c)
        head = Nothing
        foot = Nothing
        '10 - 17
        '5 - 9
        '0 - 4
        If nameArray.Length < 20 Then
            Return False
        End If
        For iv = 10 To 17
            foot = foot & nameArray(iv) & "-"
        Next
        ' The Trim result is discarded and the trailing hyphen stays. Decode skips the resulting
        ' empty part, so decoding is unaffected.
        foot.Trim("-")
        For iv = 5 To 9
            head = head & nameArray(iv) & "-"
        Next
        head.Trim("-")
        For iv = 0 To 4
            XUserName = XUserName & nameArray(iv) & "-"
        Next
        head.Trim("-")
        For iv = 19 To 19
            verStr = verStr & nameArray(iv) & "-"
        Next
        verStr.Trim("-")
        For iv = 18 To 18
            proLevelStr = proLevelStr & nameArray(iv) & "-"
        Next
        proLevelStr.Trim("-")
        V1 = Decode(foot, 12)
        V2 = Decode(XUserName, 123)
        V3 = Decode(head, 28)
        ' ProgramLevel and VersionNumber are set on the object even when the code is later
        ' rejected.
        ProgramLevel = Decode(proLevelStr, 16)
        VersionNumber = Decode(verStr, 14)
        Dim t1, t2 As String
        t1 = Nothing
        t2 = Nothing
        For iv = 0 To 4
            t1 = t1 & UserName(iv)
        Next
        For iv = (UserName.Length - 1) To (UserName.Length - 5) Step -1
            t2 = t2 & UserName(iv)
        Next
        ' Validity needs the first five characters, the reversed last five characters and the
        ' version to match. The date is checked separately below.
        If t1 = V2 And t2 = V3 And VerNo = VersionNumber Then valid = True
        UserDate = DateTime.ParseExact(V1, "yyyyMMdd", CultureInfo.InvariantCulture)
        Dim assembly__1 As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim aN As AssemblyDescriptionAttribute = DirectCast(Attribute.GetCustomAttribute(assembly__1, GetType(AssemblyDescriptionAttribute)), AssemblyDescriptionAttribute)
        Dim mg As String = If((aN Is Nothing), "N/A", aN.Description)
        Dim tDate As DateTime
        tDate = DateTime.Today
        ' The assembly's Description attribute must hold a yyyyMMdd date, and it replaces the
        ' Today value assigned just above.
        tDate = DateTime.ParseExact(mg, "yyyyMMdd", CultureInfo.InvariantCulture)
        Dim d As Integer
        ' This counts the days from the code's issue date to the assembly date. For example, issue
        ' 20200101 and assembly 20210105 give 370 days, which is over 365, so the method returns
        ' False even when the name matches.
        d = (tDate - UserDate).Days
        If d > 365 Then
            MessageBox.Show("The User codes are for an older version")
            Return False
        End If
        Return valid

    End Function


End Class
