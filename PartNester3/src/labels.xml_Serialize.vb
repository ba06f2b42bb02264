''' <summary>
''' Classes laid out for XmlSerializer, describing a ListInformation root element. The root holds an
''' ApplicationData element with name, version and date. It also holds a PartData list of Part
''' elements, each made of Field elements with name, caption, type and value. Each class is a plain
''' set of fields behind properties, and the serializer maps each property to a child element of the
''' same name.
''' </summary>
<System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
Public Class ListInformation
    
    Private applicationDataField As ListInformationApplicationData
    
    ''' <summary>
    ''' Jagged array in which the outer index selects a Part and the inner array holds that part's
    ''' Fields.
    ''' </summary>
    Private partDataField()() As ListInformationPartField
    
    Public Property ApplicationData() As ListInformationApplicationData
        Get
            Return Me.applicationDataField
        End Get
        Set
            Me.applicationDataField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The first attribute names the outer items Part. NestingLevel 1 names the items of each inner
    ''' array Field. With IsNullable false, null entries are left out when writing instead of being
    ''' marked nil.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("Part", IsNullable:=false),  _
     System.Xml.Serialization.XmlArrayItemAttribute("Field", IsNullable:=false, NestingLevel:=1)>  _
    Public Property PartData() As ListInformationPartField()()
        Get
            Return Me.partDataField
        End Get
        Set
            Me.partDataField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ListInformationApplicationData
    
    Private nameField As String
    
    ''' <summary>
    ''' Stored as Decimal, so the Version text must parse as a decimal number or reading the
    ''' document fails.
    ''' </summary>
    Private versionField As Decimal
    
    ''' <summary>
    ''' Kept as a String, so the date text is carried through without being parsed.
    ''' </summary>
    Private dateField As String
    
    Public Property Name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property
    
    Public Property Version() As Decimal
        Get
            Return Me.versionField
        End Get
        Set
            Me.versionField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The brackets are needed because Date is a Visual Basic keyword; the element name is still
    ''' Date.
    ''' </summary>
    Public Property [Date]() As String
        Get
            Return Me.dateField
        End Get
        Set
            Me.dateField = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true)>  _
Public Class ListInformationPartField
    
    ''' <summary>
    ''' Each of these fields round-trips as plain text; no type conversion is applied to Value by
    ''' these classes.
    ''' </summary>
    Private nameField As String
    
    Private captionField As String
    
    Private typeField As String
    
    Private valueField As String
    
    Public Property Name() As String
        Get
            Return Me.nameField
        End Get
        Set
            Me.nameField = value
        End Set
    End Property
    
    Public Property Caption() As String
        Get
            Return Me.captionField
        End Get
        Set
            Me.captionField = value
        End Set
    End Property
    
    Public Property Type() As String
        Get
            Return Me.typeField
        End Get
        Set
            Me.typeField = value
        End Set
    End Property
    
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set
            Me.valueField = value
        End Set
    End Property
End Class
