' Data contracts for list-style responses: per-item bulk results, email type mappings and matched
' record identifiers, plus a key/value Field pair. Each wrapper derives from
' ServiceCallResponseWrapper and creates its list in the constructor, so callers can add items
' straight away.
Imports System.Runtime.Serialization

Namespace LO
    <DataContract(Namespace:="http://eltelix.com/")>
    Public Class BulkResponseListWrapper : Inherits ServiceCallResponseWrapper
        ''' <summary>
        ''' The list is created only when the object is built with New. DataContract deserialization
        ''' skips constructors, so a payload without "responseDetails" leaves the list Nothing.
        ''' </summary>
        Public Sub New()
            ResponseDetails = New List(Of ServiceCallResponse)
        End Sub

        <DataMember(Name:="responseDetails")>
        Public Property ResponseDetails As List(Of ServiceCallResponse)

    End Class

    <DataContract(Namespace:="http://eltelix.com/")>
    Public NotInheritable Class EmailTypeListWrapper
        Inherits ServiceCallResponseWrapper

        Public Sub New()
            EmailTypes = New List(Of TableEntryMapping)
        End Sub

        <DataMember(Name:="emailTypes")>
        Public Property EmailTypes As List(Of TableEntryMapping)

    End Class

    <DataContract(Namespace:="http://eltelix.com/")>
    Public NotInheritable Class Field
        <DataMember(Name:="key", EmitDefaultValue:=False)>
        Public Property Key As String

        <DataMember(Name:="value", EmitDefaultValue:=False)>
        Public Property Value As String

        ''' <summary>
        ''' Declaring the two-argument constructor removes the parameterless one Visual Basic would
        ''' otherwise supply, and this restores New Field() for callers.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal key As String, ByVal value As String)
            Me.Key = key
            Me.Value = value
        End Sub

    End Class

    <DataContract(Namespace:="http://eltelix.com/")>
    Public NotInheritable Class MatchedRecordInformation

        <DataMember(Name:="constituentId", EmitDefaultValue:=False)>
        Public Property ConstituentId As String

        <DataMember(Name:="importId", EmitDefaultValue:=False)>
        Public Property ImportId As String

        ''' <summary>
        ''' This is a plain Integer with EmitDefaultValue:=False, so an ID of 0 is omitted and a
        ''' reader cannot tell 0 from a missing value. The nullable IDs used elsewhere do not have
        ''' this problem.
        ''' </summary>
        <DataMember(Name:="luminateId", EmitDefaultValue:=False)>
        Public Property LuminateId As Integer

        <DataMember(Name:="systemId", EmitDefaultValue:=False)>
        Public Property SystemId As Integer

    End Class

    <DataContract(Namespace:="http://eltelix.com/")>
    Public NotInheritable Class MatchedRecordInformationWrapper
        Inherits ServiceCallResponseWrapper

        Public Sub New()
            Records = New List(Of MatchedRecordInformation)
        End Sub

        <DataMember(Name:="records")>
        Public Property Records As List(Of MatchedRecordInformation)

    End Class

End Namespace
