Imports System.Runtime.Serialization

Namespace RP
    ''' <summary>
    ''' This class represents the RE.RP.identifier attribute supplied when and Identifier of IdType APPFUNDID, is requested.
    ''' </summary>
    <DataContract(Namespace:="http://eltelix.com/")> _
    Public NotInheritable Class ConstituentIdentifierInfo

        ''' <summary>
        ''' Constituent.Id
        ''' </summary>
        Private _RE7RecordID As Integer

        ''' <summary>
        ''' An unset ID goes out as 0. Without EmitDefaultValue False, 0 is always written, and a
        ''' reader cannot tell it from an ID that was never set.
        ''' </summary>
        <DataMember(Name:="re7RecordId")> _
        Public Property RE7RecordID() As Integer
            Get
                Return _RE7RecordID
            End Get
            Set(ByVal value As Integer)
                _RE7RecordID = value
            End Set
        End Property

        ''' <summary>
        ''' Identifier.ID, that is, the constituent's Research Point ID.
        ''' </summary>
        Private _ResearchPointID As String

        ''' <summary>
        ''' A null ID is written as a nil element rather than omitted.
        ''' </summary>
        <DataMember(Name:="researchPointId")> _
        Public Property ResearchPointID() As String
            Get
                Return _ResearchPointID
            End Get
            Set(ByVal value As String)
                _ResearchPointID = value
            End Set
        End Property
    End Class

End Namespace
