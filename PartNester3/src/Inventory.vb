' Acts as the namespace-free XML root for XmlSerializer: each repeated Item element becomes one
' InventoryItem in a plain array, which is Nothing until assigned.
Imports System.Xml.Serialization
<Serializable(), System.ComponentModel.DesignerCategoryAttribute("code"), XmlTypeAttribute(AnonymousType:=True), XmlRootAttribute([Namespace]:="", IsNullable:=False)> _
Public Class Inventory

    Private itemField() As InventoryItem
    <XmlElementAttribute("Item")> _
    Public Property Item() As InventoryItem()

        Get
            Return Me.itemField
        End Get

        Set(value As InventoryItem())
            Me.itemField = value
        End Set

    End Property

End Class
