' Holds seven settings for constituent processing: whether to add a new address or business,
' whether that new one becomes preferred or primary, what type the earlier address takes, and
' whether shared address and business-name data get updated. Every value comes in through the
' constructor and is exposed only through read-only properties, so an instance never changes after
' it is built.
Imports Eltelix.PIA.RE7.RELibB

Namespace LO
Public Class ConstituentProcessorOptions
    Private _addNewAddress As Boolean
    Public ReadOnly Property AddNewAddress() As Boolean
        Get
            Return _addNewAddress
        End Get
    End Property

    Private _makeNewAddressPreferred As Boolean
    Public ReadOnly Property MakeNewAddressPreferred() As Boolean
        Get
            Return _makeNewAddressPreferred
        End Get
    End Property

    ''' <summary>
    ''' This is the only setting that is not a Boolean. It may be Nothing or empty, because the
    ''' constructor stores whatever it is given.
    ''' </summary>
    Private _previousAddressType As String
    Public ReadOnly Property PreviousAddressType() As String
        Get
            Return _previousAddressType
        End Get
    End Property

    Private _updateSharedAddress As Boolean
    Public ReadOnly Property UpdateSharedAddress() As Boolean
        Get
            Return _updateSharedAddress
        End Get
    End Property

    Private _addNewBusiness As Boolean
    Public ReadOnly Property AddNewBusiness() As Boolean
        Get
            Return _addNewBusiness
        End Get
    End Property

    Private _makeNewBusinessPrimary As Boolean
    Public ReadOnly Property MakeNewBusinessPrimary() As Boolean
        Get
            Return _makeNewBusinessPrimary
        End Get
    End Property

    Private _updateSharedBusinessName As Boolean
    Public ReadOnly Property UpdateSharedBusinessName() As Boolean
        Get
            Return _updateSharedBusinessName
        End Get
    End Property

    ''' <summary>
    ''' The arguments are positional and unchecked. The sixth one, makePrimaryBusiness, feeds
    ''' MakeNewBusinessPrimary.
    ''' </summary>
    Public Sub New(ByVal addNewAddress As Boolean, ByVal makeNewAddressPreferred As Boolean, ByVal previousAddressType As String, ByVal updateSharedAddress As Boolean, ByVal addNewBusiness As Boolean, ByVal makePrimaryBusiness As Boolean, ByVal updateSharedBusinessName As Boolean)
        _addNewAddress = addNewAddress
        _makeNewAddressPreferred = makeNewAddressPreferred
        _previousAddressType = previousAddressType
        _updateSharedAddress = updateSharedAddress
        _addNewBusiness = addNewBusiness
        _makeNewBusinessPrimary = makePrimaryBusiness
        _updateSharedBusinessName = updateSharedBusinessName
    End Sub

End Class
End Namespace
