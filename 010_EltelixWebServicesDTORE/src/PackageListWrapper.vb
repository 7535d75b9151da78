' Returns a list of Package items under "packages" in a ServiceCallResponseWrapper response.
Imports System.Collections.Generic
Imports System.Runtime.Serialization

<DataContract([Namespace]:="http://eltelix.com/")>
Public NotInheritable Class PackageListWrapper
    Inherits ServiceCallResponseWrapper

    Private _Packages As List(Of Package)

    ''' <summary>
    ''' Fills the list with an empty one so Add works without a null check.
    ''' </summary>
    Sub New()
        Packages = New List(Of Package)
    End Sub
    <DataMember(Name:="packages")>
    Public Property Packages() As List(Of Package)
        Get
            Return _Packages
        End Get
        Set(value As List(Of Package))
            _Packages = value
        End Set
    End Property
End Class
