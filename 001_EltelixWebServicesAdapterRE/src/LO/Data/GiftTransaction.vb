' Wraps one gift together with its donor, solicitor and record identifiers in a transaction that
' inherits origin and version data from Transaction. The second constructor passes the origin
' record on to the base. Clone duplicates the transaction along with its gift.
Imports System
Imports System.Xml.Serialization
Imports Eltelix.WebServices.Common
Imports Eltelix.WebServices.Common.Validation.DataAnnotations

Namespace LO.Data

    <Serializable()> _
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public NotInheritable Class GiftTransaction
        Inherits Transaction


        Public RERecordID As Int32
        Public LuminateID As String
        Public EEREEventID As Int32
        Public IsOnlineTransation As Integer
        Public Donor As DonorInformation
        Public EventIdentifier As String


        <ValidateObject>
        Public Property Gift() As GiftInformation
            Get
                Return _Gift
            End Get
            Set(ByVal Value As GiftInformation)
                _Gift = Value
            End Set
        End Property
        Private _Gift As GiftInformation
        Public Solicitor As SolicitorInformation

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal oOriginInformation As OriginInformation)
            MyBase.New(oOriginInformation)
        End Sub

        ''' <summary>
        ''' Donor, Solicitor, Origin and Version stay shared with the source, and only Gift is
        ''' replaced by its own shallow Clone. Gift must not be Nothing, or the call to Clone
        ''' throws. Setting copy.Gift.Amount to 10 leaves the original's Amount unchanged.
        ''' </summary>
        Friend Function Clone() As GiftTransaction
            Dim copy As GiftTransaction = DirectCast(Me.MemberwiseClone(), GiftTransaction)
            copy.Gift = copy.Gift.Clone()
            Return copy
        End Function

    End Class

End Namespace
