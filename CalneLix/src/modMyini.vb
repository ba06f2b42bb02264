Module modMyini
    Public SettingsFolder = Application.CommonAppDataPath
    Public xmlFile As String = SettingsFolder & "\CPP.xml"
    Public xmlCabSettingsFile As String = SettingsFolder & "\Cabinets.xml"

    Public Function XMLReadSetting(ByVal MainHeading As String, ByVal SettingName As String, ByVal DefaultS As String, Optional sfile As String = "") As String
        Dim xmldoc As New Xml.XmlDocument
        Dim xmlnode As Xml.XmlNodeList
        Dim filetoread As String

        If sfile > "" Then
            filetoread = sfile
        Else
            filetoread = xmlFile
        End If

        If Not System.IO.File.Exists(filetoread) Then
            MakeNewFile(MainHeading, SettingName, DefaultS, filetoread)
        End If

        xmldoc.Load(filetoread)
        xmlnode = xmldoc.SelectNodes("//" & MainHeading & "/" & SettingName)

        Try
            If xmlnode(0) Is Nothing Then
                XMLReadSetting = DefaultS
                Exit Function
            Else
                If xmlnode(0).InnerText = "" Then
                    XMLReadSetting = DefaultS
                    Exit Function
                Else
                    XMLReadSetting = xmlnode(0).InnerText
                End If
            End If
        Catch ex As Exception
            XMLReadSetting = DefaultS
        End Try
    End Function

    Public Sub XMLWriteSettings(ByVal MainHeading As String, ByVal SettingName As String, ByVal SettingValue As String, Optional sfile As String = "")
        Dim filetouse As String

        If sfile > "" Then
            filetouse = sfile
        Else
            filetouse = xmlFile
        End If

        Dim xmldoc As New Xml.XmlDocument
        If System.IO.File.Exists(filetouse) Then
            xmldoc.Load(filetouse)
        Else
            MakeNewFile(MainHeading, SettingName, SettingValue, filetouse)
            xmldoc.Load(filetouse)
        End If

        Dim Child As Xml.XmlNode
        Dim AppName As String = Application.ProductName

        Child = xmldoc.SelectSingleNode("/" & AppName & "/" & MainHeading & "/" & SettingName)

        If Not Child Is Nothing Then
            If Not Child.ChildNodes(0) Is Nothing Then
                Child.ChildNodes(0).InnerText = SettingValue
            Else
                Child.InnerText = SettingValue
            End If
        Else
            xmldoc.Load(filetouse)
            Dim root As Xml.XmlElement = xmldoc.DocumentElement

            Dim Newnode As Xml.XmlElement = xmldoc.DocumentElement
            Dim parentnode As Xml.XmlNode = xmldoc.SelectSingleNode("/" & AppName & "/" & MainHeading)
            Dim SubChild As Xml.XmlNode = xmldoc.CreateElement(SettingName)

            If parentnode Is Nothing Then
                parentnode = xmldoc.CreateElement(MainHeading)
                SubChild = xmldoc.CreateElement(SettingName)
                SubChild.InnerText = SettingValue
                parentnode.AppendChild(SubChild)
                root.AppendChild(parentnode)
            Else
                SubChild = xmldoc.CreateElement(SettingName)
                SubChild.InnerText = SettingValue
                parentnode.AppendChild(SubChild)
                root.AppendChild(parentnode)
            End If

        End If

        xmldoc.Save(filetouse)


    End Sub

    Sub MakeNewFile(ByVal MainHeading As String, ByVal SettingName As String, ByVal SettingValue As String, ByVal sFile As String)
        Dim textWriter As Xml.XmlTextWriter = Nothing
        Dim doc As Xml.XmlDocument

        textWriter = New Xml.XmlTextWriter(sFile, Nothing)
        'set the formatting
        textWriter.Formatting = Xml.Formatting.Indented
        'write the xml decleration
        textWriter.WriteStartDocument()

        textWriter.WriteStartElement(Application.ProductName)

        textWriter.WriteStartElement(MainHeading)
        textWriter.WriteElementString(SettingName, SettingValue)
        textWriter.WriteEndElement()

        textWriter.WriteEndDocument()

        textWriter.Flush()
        textWriter.Close()

        doc = New Xml.XmlDocument()
        'keeps the formating
        doc.PreserveWhitespace = True
    End Sub

End Module
