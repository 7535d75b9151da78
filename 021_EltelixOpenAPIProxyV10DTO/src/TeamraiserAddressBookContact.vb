<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTeamraiserAddressBookContactsResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getTeamraiserAddressBookContactsResult

    Private totalNumberResultsField As String

    Private addressBookContactField() As teamraiserAddressBookContact

    ''' <summary>
    ''' Integer-typed count stored as text. It is not derived from, or checked against, the
    ''' addressBookContact array.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property totalNumberResults() As String
        Get
            Return Me.totalNumberResultsField
        End Get
        Set(ByVal value As String)
            Me.totalNumberResultsField = value
        End Set
    End Property

    ''' <summary>
    ''' Each &lt;addressBookContact&gt; child becomes one teamraiserAddressBookContact, in document
    ''' order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("addressBookContact")> _
    Public Property addressBookContact() As teamraiserAddressBookContact()
        Get
            Return Me.addressBookContactField
        End Get
        Set(ByVal value As teamraiserAddressBookContact())
            Me.addressBookContactField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTeamraiserAddressBookContactResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getTeamraiserAddressBookContactResult

    ''' <summary>
    ''' The same element name as the list result, but only one contact is held here. Which class is
    ''' used depends on the root element.
    ''' </summary>
    Private addressBookContactField As teamraiserAddressBookContact

    Public Property addressBookContact() As teamraiserAddressBookContact
        Get
            Return Me.addressBookContactField
        End Get
        Set(ByVal value As teamraiserAddressBookContact)
            Me.addressBookContactField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTeamraiserAddressBookFiltersResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getTeamraiserAddressBookFiltersResult

    Private filterGroupField() As teamraiserAddressBookFilterGroup

    ''' <summary>
    ''' Each &lt;filterGroup&gt; element becomes one teamraiserAddressBookFilterGroup.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("filterGroup")> _
    Public Property filterGroup() As teamraiserAddressBookFilterGroup()
        Get
            Return Me.filterGroupField
        End Get
        Set(ByVal value As teamraiserAddressBookFilterGroup())
            Me.filterGroupField = value
        End Set
    End Property
End Class

''' <summary>
''' This class maps the root getTeamraiserAddressBookGroupContactsResponse. Renaming the class
''' leaves the XML unchanged, while changing the root name would stop matching that response.
''' </summary>
<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTeamraiserAddressBookGroupContactsResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getTeamraiserAddressBookSimpleContactsResult

    ''' <summary>
    ''' One simpleTeamraiserAddressBookContact, read from a single addressBookContact element.
    ''' </summary>
    Private addressBookContactField As simpleTeamraiserAddressBookContact

    Public Property addressBookContact() As simpleTeamraiserAddressBookContact
        Get
            Return Me.addressBookContactField
        End Get
        Set(ByVal value As simpleTeamraiserAddressBookContact)
            Me.addressBookContactField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("updateTeamraiserAddressBookContactResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class updateTeamraiserAddressBookContactResult

    Private contact_idField As String

    ''' <summary>
    ''' The contact identifier comes back as an integer-typed element held as String. A value like
    ''' "42" stays text until a caller parses it.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")> _
    Public Property contact_id() As String
        Get
            Return Me.contact_idField
        End Get
        Set(ByVal value As String)
            Me.contact_idField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getTeamraiserAddressBookContactsGiftHistoryResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getTeamraiserAddressBookContactsGiftHistoryResult

    Private eventContactGiftHistoryField() As eventContactGiftHistoryRecord

    ''' <summary>
    ''' Repeated &lt;eventContactGiftHistory&gt; elements, each one an
    ''' eventContactGiftHistoryRecord.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("eventContactGiftHistory")> _
    Public Property eventContactGiftHistory() As eventContactGiftHistoryRecord()
        Get
            Return Me.eventContactGiftHistoryField
        End Get
        Set(ByVal value As eventContactGiftHistoryRecord())
            Me.eventContactGiftHistoryField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getAddressBookContactResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getAddressBookContactResult

    ''' <summary>
    ''' Holds an addressBookContact, a different type from teamraiserAddressBookContact, under the
    ''' element name addressBookContact.
    ''' </summary>
    Private addressBookContactField As addressBookContact

    Public Property addressBookContact() As addressBookContact
        Get
            Return Me.addressBookContactField
        End Get
        Set(ByVal value As addressBookContact)
            Me.addressBookContactField = value
        End Set
    End Property
End Class
