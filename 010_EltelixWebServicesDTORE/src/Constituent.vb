' Declares the data contracts that carry constituent relationships and default sets between the
' service and its callers, along with response wrappers that hold lists of them. The item classes
' only store state in property-backed fields and contain no logic. Every item member sets
' EmitDefaultValue to False, so a property left at Nothing is dropped from the serialized output
' rather than written as nil. Each wrapper inherits ServiceCallResponseWrapper and adds one list
' member, which the producer fills before returning the wrapper.
Imports System.runtime.serialization

#Region " ConstituentRelationship "
<DataContract([Namespace]:="http://eltelix.com/")> _
Public NotInheritable Class ConstituentRelationship

    ''' <summary>
    ''' Nullable fields start as Nothing, so an instance built in code emits only the members a
    ''' caller has assigned. A value of 0 or False is still emitted, because the suppressed default
    ''' is Nothing, not zero.
    ''' </summary>
    Private _ConstituentID As Integer?
    Private _RelationshipID As Integer?
    Private _IsConstituent As Boolean?
    Private _Relationship As String
    Private _Name As String
    Private _Category As String

    <DataMember([EmitDefaultValue]:=False, Name:="constituentId")> _
    Public Property ConstituentID() As System.Nullable(Of Integer)
        Get
            Return _ConstituentID
        End Get
        Set(value As System.Nullable(Of Integer))
            _ConstituentID = value
        End Set
    End Property

    <DataMember([EmitDefaultValue]:=False, Name:="relationshipId")> _
    Public Property RelationshipID() As System.Nullable(Of Integer)
        Get
            Return _RelationshipID
        End Get
        Set(value As System.Nullable(Of Integer))
            _RelationshipID = value
        End Set
    End Property

    <DataMember([EmitDefaultValue]:=False, Name:="isConstituent")> _
    Public Property IsConstituent() As System.Nullable(Of Boolean)
        Get
            Return _IsConstituent
        End Get
        Set(value As System.Nullable(Of Boolean))
            _IsConstituent = value
        End Set
    End Property

    <DataMember([EmitDefaultValue]:=False, Name:="relationship")> _
    Public Property Relationship() As String
        Get
            Return _Relationship
        End Get
        Set(value As String)
            _Relationship = value
        End Set
    End Property

    <DataMember([EmitDefaultValue]:=False, Name:="name")> _
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value
        End Set
    End Property

    <DataMember([EmitDefaultValue]:=False, Name:="category")> _
    Public Property Category() As String
        Get
            Return _Category
        End Get
        Set(value As String)
            _Category = value
        End Set
    End Property

End Class

<DataContract([Namespace]:="http://eltelix.com/")> _
Public NotInheritable Class ConstituentRelationshipListWrapper
    Inherits Eltelix.WebServices.DTO.ServiceCallResponseWrapper
    Private _Relationships As List(Of ConstituentRelationship)

    Public Sub New()
        ' Assigning through the property hands callers an empty list they can Add to.
        ' DataContractSerializer does not run this constructor when deserializing, so an incoming
        ' payload that lacks the element leaves Relationships as Nothing.
        Relationships = New List(Of ConstituentRelationship)
    End Sub

    ''' <summary>
    ''' EmitDefaultValue is left at its default here, so an empty list serializes as an empty
    ''' element and a Nothing list as an explicit nil. Clients therefore always see the key.
    ''' </summary>
    <DataMember(Name:="relationships")> _
    Public Property Relationships() As List(Of ConstituentRelationship)
        Get
            Return _Relationships
        End Get
        Set(value As List(Of ConstituentRelationship))
            _Relationships = value
        End Set
    End Property
End Class

#End Region

#Region " DefaultSet "
<DataContract([Namespace]:="http://eltelix.com/")> _
Public NotInheritable Class DefaultSet
    Private _DefaultSetID As System.Nullable(Of Integer)
    Private _Name As String

    ''' <summary>(S) DefaultSet ID</summary>
    <DataMember([EmitDefaultValue]:=False, Name:="defaultSetId")> _
    Public Property DefaultSetID() As System.Nullable(Of Integer)
        Get
            Return _DefaultSetID
        End Get
        Set(ByVal Value As System.Nullable(Of Integer))
            _DefaultSetID = Value
        End Set
    End Property

    ''' <summary>(S) DefaultSet Name</summary>
    <DataMember([EmitDefaultValue]:=False, Name:="name")> _
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property
End Class

<DataContract([Namespace]:="http://eltelix.com/")> _
Public NotInheritable Class DefaultSetWrapper
    Inherits Eltelix.WebServices.DTO.ServiceCallResponseWrapper

    ''' <summary>
    ''' Unlike the item members, this list member is always written, and the constructor below makes
    ''' a freshly built wrapper serialize an empty set rather than nil.
    ''' </summary>
    Private _Sets As List(Of DefaultSet)
    ''' <summary>(S) DefaultSet objects</summary>
    <DataMember([Name]:="sets")> _
    Public Property Sets() As List(Of DefaultSet)
        Get
            Return _Sets
        End Get
        Set(ByVal value As List(Of DefaultSet))
            _Sets = value
        End Set
    End Property



    Public Sub New()
        Sets = New List(Of DefaultSet)
    End Sub
End Class

#End Region
