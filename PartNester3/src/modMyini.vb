Imports System.Xml
Module modMyini
    Public ErrorSub As String

    ' It is best to save it in the Folder common to all users running app
    Public SettingsFolder As String = Application.CommonAppDataPath

    ' Use XML files to save pattern order and the materials
    Public PostFolder = Application.CommonAppDataPath
    Public xmlFile As String = SettingsFolder & "\Nester.xml"


    Function XMLReadSetting(ByVal MainHeading As String, _
      ByVal SettingName As String, _
      ByVal DefaultS As String, _
      Optional ByVal myFile As String = "") As String

        ' Instantiate the XML Object
        Dim XMLDoc As New Xml.XmlDocument

        If myFile = "" Then myFile = xmlFile

        ' Get a list of the node
        Dim myNodes As Xml.XmlNodeList
        Try
            If Not System.IO.File.Exists(myFile) Then MakeNewFile(MainHeading, SettingName, DefaultS, myFile)
            XMLDoc.Load(myFile)
        Catch ex As Exception
            Return False
        End Try
        myNodes = XMLDoc.SelectNodes("//" & MainHeading & "/" & SettingName)

        ' Attempt to return the setting
        Try
            Return myNodes(0).InnerText
        Catch
            ' Setting Doesn't Exist
            Return DefaultS
        End Try

    End Function

    Sub XMLWriteSettings(ByVal MainHeading As String, _
      ByVal SettingName As String, _
      ByVal SettingValue As String, _
      Optional ByVal myFile As String = "")


        Dim XMLDoc As New Xml.XmlDocument

        If myFile = "" Then myFile = xmlFile

        ' This is just so that we can create the file if it doesn't exist
        If System.IO.File.Exists(myFile) Then
            XMLDoc.Load(myFile)
        Else
            MakeNewFile(MainHeading, SettingName, SettingValue, myFile)
            XMLDoc.Load(myFile)
        End If

        ' Set a variable to hold the setting node
        Dim SingleNode As Xml.XmlNode
        SingleNode = XMLDoc.SelectSingleNode("/" & Application.ProductName & "/" & MainHeading & "/" & SettingName)

        If Not SingleNode Is Nothing Then
            ' if the node already exists, change the value
            SingleNode.InnerText = SettingValue
        Else

            ' otherwise create the nodes and set the value
            XMLDoc.Load(myFile)
            Dim QSTUDIORoot As Xml.XmlElement = XMLDoc.DocumentElement
            Dim NewDocumentElement As Xml.XmlElement
            NewDocumentElement = XMLDoc.DocumentElement
            Dim MainTag As Xml.XmlNode
            Dim NewSubTag As Xml.XmlNode

            ' Select the Main Tag ie. "Video"
            MainTag = XMLDoc.SelectSingleNode("/" & Application.ProductName & "/" & MainHeading)

            ' Create the SubNode tag ie. "LogFile"
            NewSubTag = XMLDoc.CreateElement(SettingName)

            ' If the Main tag doesn't exist then we need to create the 
            ' Main tag and its setting 
            If MainTag Is Nothing Then
                ' Record the Sub Node with its value
                MainTag = XMLDoc.CreateElement(MainHeading)
                NewSubTag = XMLDoc.CreateElement(SettingName)
                NewSubTag.InnerText = SettingValue
                MainTag.AppendChild(NewSubTag)
                NewDocumentElement.AppendChild(MainTag)
            Else
                ' If the Main tag exists then just add the item with it's
                ' value
                NewSubTag = XMLDoc.CreateElement(SettingName)
                NewSubTag.InnerText = SettingValue
                MainTag.AppendChild(NewSubTag)
                NewDocumentElement.AppendChild(MainTag)
            End If
        End If

        ' Saves the File
        XMLDoc.Save(myFile)
    End Sub

    Public Sub MakeNewFile(ByVal MainHeading As String, _
        ByVal SettingName As String, _
        ByVal SettingValue As String, myFile As String)
        Dim writer As XmlTextWriter = Nothing

        writer = New XmlTextWriter(myFile, Nothing)

        writer.Formatting = Formatting.Indented

        writer.WriteStartDocument()
        writer.WriteStartElement(Application.ProductName)
        writer.WriteStartElement(MainHeading)
        writer.WriteElementString(SettingName, SettingValue)

        writer.WriteEndElement()
        writer.WriteEndDocument()
        writer.Flush()
        writer.Close()

        Dim doc As New Xml.XmlDocument()
        doc.PreserveWhitespace = True
        Console.Write(doc.InnerXml)
    End Sub

End Module
