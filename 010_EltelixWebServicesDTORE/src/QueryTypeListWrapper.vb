Imports System.Runtime.Serialization

''' <summary>
''' This is output from the  GetQueryTypes call.
''' By design, this is the only ListWrapper that currently uses [QueryType] as opposed to the usual list item  &lt;DTOClass&gt;Details. 
''' We can continue to do this as new DTO classes are added in the future.
''' </summary>
<DataContract(Namespace:="http://eltelix.com/")> _
Public NotInheritable Class QueryTypeListWrapper
    Inherits ServiceCallResponseWrapper

    Private _QueryTypes As List(Of QueryType)
    <DataMember(Name:="querytypes")> _
    Public Property QueryTypes() As List(Of QueryType)
        Get
            Return _QueryTypes
        End Get
        Set(ByVal value As List(Of QueryType))
            _QueryTypes = value
        End Set
    End Property

    ''' <summary>
    ''' Starts empty so a newly built response goes out as an empty list, not nil.
    ''' Deserialization does not run constructors, so a received wrapper holds only what the
    ''' payload sent.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        QueryTypes = New List(Of QueryType)
    End Sub
End Class
