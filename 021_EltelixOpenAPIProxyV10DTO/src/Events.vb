<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getEventResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getEventResult

    Private eventField As [event]

    ''' <summary>
    ''' Event is a Visual Basic keyword, so the name is bracketed. With no XmlElement attribute, the
    ''' child element name comes from the property, giving &lt;event&gt;.
    ''' </summary>
    Public Property [event]() As [event]
        Get
            Return Me.eventField
        End Get
        Set(ByVal value As [event])
            Me.eventField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getDayEventsResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getDayEventsResult

    Private eventField() As [event]

    ''' <summary>
    ''' XmlElement on an array gives no wrapper element. Three events become three sibling
    ''' &lt;event&gt; children of the root, and a Nothing array writes none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("event")> _
    Public Property [event]() As [event]()
        Get
            Return Me.eventField
        End Get
        Set(ByVal value As [event]())
            Me.eventField = value
        End Set
    End Property
End Class

''' <summary>
''' Shaped like getDayEventsResult. Only the root name getMonthEventsResponse differs, and a
''' serializer built for one class rejects the other's root element.
''' </summary>
<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getMonthEventsResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getMonthEventsResult

    Private eventField() As [event]

    <System.Xml.Serialization.XmlElementAttribute("event")> _
    Public Property [event]() As [event]()
        Get
            Return Me.eventField
        End Get
        Set(ByVal value As [event]())
            Me.eventField = value
        End Set
    End Property
End Class

<Serializable()> _
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://convio.com/crm/v1.0"), _
 System.Xml.Serialization.XmlRootAttribute("getChildEventsResponse", Namespace:="http://convio.com/crm/v1.0", IsNullable:=False)> _
Public Class getChildEventsResult

    Private eventField() As [event]

    <System.Xml.Serialization.XmlElementAttribute("event")> _
    Public Property [event]() As [event]()
        Get
            Return Me.eventField
        End Get
        Set(ByVal value As [event]())
            Me.eventField = value
        End Set
    End Property
End Class
