' Carries the addresses sent for correction. They are written under a
' setAddressCorrectionListRequest root element, and each input_address child repeats directly
' beneath it with no wrapper element.
Option Strict On
Option Explicit On



<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("setAddressCorrectionListRequest", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class AddressInputList

    Private input_addressField() As AddressForCorrection

    ''' <summary>
    ''' IsNullable on the element means a Nothing entry inside the array is written as an
    ''' input_address element marked xsi:nil, so it is kept rather than dropped and keeps its
    ''' position in the list.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("input_address", IsNullable:=True)> _
    Public Property input_address() As AddressForCorrection()
        Get
            Return Me.input_addressField
        End Get
        Set(value As AddressForCorrection())
            Me.input_addressField = value
        End Set
    End Property
End Class
