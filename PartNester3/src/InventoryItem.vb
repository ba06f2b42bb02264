''' <summary>
''' Carries one inventory record as plain data for XmlSerializer, nested anonymously under the Item
''' elements of Inventory; each property only reads or writes its own backing field, with no checks
''' or derived values.
''' </summary>
<Serializable(), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)> _
Public Class InventoryItem

    Private codeField As String
    ''' <summary>
    ''' Length, Width and Thickness are Decimal, so values read from XML keep their decimal digits
    ''' exactly instead of passing through binary floating point.
    ''' </summary>
    Private lengthField As Decimal
    Private widthField As Decimal
    Private thicknessField As Decimal
    ''' <summary>
    ''' Grain is a Byte as well, so it holds 0 through 255.
    ''' </summary>
    Private grainField As Byte
    Private materialCodeField As String, materialDescriptionField As String
    ''' <summary>
    ''' Byte limits Drop and the three quantities to 0 through 255; a larger number fails when it is
    ''' converted, before any setter runs, and nothing here ties TotalQty to InternalQty plus
    ''' ExternalQty.
    ''' </summary>
    Private dropField As Byte, totalQtyField As Byte, internalQtyField As Byte, externalQtyField As Byte

    ''' <summary>
    ''' With no XmlElement attribute, each property serializes under an element named after the
    ''' property, such as Code or MaterialDescription.
    ''' </summary>
    Public Property Code() As String
        Get
            Return Me.codeField
        End Get

        Set(value As String)
            Me.codeField = value
        End Set
    End Property

    Public Property Length() As Decimal

        Get
            Return Me.lengthField
        End Get

        Set(value As Decimal)
            Me.lengthField = value
        End Set
    End Property

    Public Property Width() As Decimal
        Get
            Return Me.widthField
        End Get
        Set(value As Decimal)
            Me.widthField = value
        End Set
    End Property

    Public Property Thickness() As Decimal
        Get
            Return Me.thicknessField
        End Get
        Set(value As Decimal)
            Me.thicknessField = value
        End Set
    End Property

    Public Property Grain() As Byte
        Get
            Return Me.grainField
        End Get
        Set(value As Byte)
            Me.grainField = value
        End Set
    End Property

    Public Property MaterialCode() As String
        Get
            Return Me.materialCodeField
        End Get
        Set(value As String)
            Me.materialCodeField = value
        End Set
    End Property

    Public Property MaterialDescription() As String
        Get
            Return Me.materialDescriptionField
        End Get
        Set(value As String)
            Me.materialDescriptionField = value
        End Set
    End Property

    Public Property Drop() As Byte
        Get
            Return Me.dropField
        End Get
        Set(value As Byte)
            Me.dropField = value

        End Set
    End Property

    Public Property TotalQty() As Byte
        Get
            Return Me.totalQtyField
        End Get
        Set(value As Byte)
            Me.totalQtyField = value
        End Set
    End Property

    Public Property InternalQty() As Byte
        Get
            Return Me.internalQtyField
        End Get
        Set(value As Byte)
            Me.internalQtyField = value
        End Set
    End Property

    Public Property ExternalQty() As Byte
        Get
            Return Me.externalQtyField
        End Get
        Set(value As Byte)
            Me.externalQtyField = value
        End Set
    End Property

End Class
