' Data contracts for funds, gifts and giving summaries, with each list returned inside a
' ServiceCallResponseWrapper subclass whose constructor starts the list empty. Fund adds no
' members of its own, so its serialized shape is whatever CfaBase declares. Gift mixes nullable
' and non-nullable members, and that decides which unset values EmitDefaultValue:=False leaves
' out.
Imports System.Runtime.Serialization

<DataContract(Namespace:="http://eltelix.com/")>
Public NotInheritable Class Fund
    Inherits CfaBase

End Class

<DataContract(Namespace:="http://eltelix.com/")>
Public NotInheritable Class FundListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        Funds = New List(Of Fund)
    End Sub

    <DataMember(Name:="funds")>
    Public Property Funds As List(Of Fund)

End Class

<DataContract(Namespace:="http://eltelix.com/")>
Public NotInheritable Class Gift
    <DataMember(Name:="constituentId", EmitDefaultValue:=False)>
    Public Property ConstituentID As Integer?

    <DataMember(Name:="constituentName", EmitDefaultValue:=False)>
    Public Property ConstituentName As String

    ''' <summary>
    ''' This is a non-nullable Date with EmitDefaultValue:=False. A gift whose date was never set
    ''' holds Date.MinValue, which is the default, so it is omitted, and when read back a missing
    ''' date becomes that same minimum value.
    ''' </summary>
    <DataMember(Name:="date", EmitDefaultValue:=False)>
    Public Property [Date] As Date

    <DataMember(Name:="type", EmitDefaultValue:=False)>
    Public Property Type As String

    <DataMember(Name:="typeEnum", EmitDefaultValue:=False)>
    Public Property TypeEnum As Integer?
    <DataMember(Name:="paymethod", EmitDefaultValue:=False)>
    Public Property PayMethod As String

    <DataMember(Name:="paymethodEnum", EmitDefaultValue:=False)>
    Public Property PayMethodEnum As Integer?
    ''' <summary>
    ''' Amount and Balance are Decimal?, while GivingSummary.LifetimeGiving is Single?, so copying
    ''' between them converts between decimal and binary floating point.
    ''' </summary>
    <DataMember(Name:="amount", EmitDefaultValue:=False)>
    Public Property Amount As Decimal?

    <DataMember(Name:="balance", EmitDefaultValue:=False)>
    Public Property Balance As Decimal?

    <DataMember(Name:="fund", EmitDefaultValue:=False)>
    Public Property Fund As String

    <DataMember(Name:="campaign", EmitDefaultValue:=False)>
    Public Property Campaign As String

    <DataMember(Name:="appeal", EmitDefaultValue:=False)>
    Public Property Appeal As String

    <DataMember(Name:="reference", EmitDefaultValue:=False)>
    Public Property Reference As String

    <DataMember(Name:="acknowledge", EmitDefaultValue:=False)>
    Public Property Acknowledge As String

    <DataMember(Name:="acknowledgeDate", EmitDefaultValue:=False)>
    Public Property AcknowledgeDate As Date

    <DataMember(Name:="bbmsTransactionId", EmitDefaultValue:=False)>
    Public Property BBMSTransactionID As String

    ''' <summary>
    ''' This is a plain Integer, so a GiftID of 0 is not written, and a payload without giftId reads
    ''' back as 0.
    ''' </summary>
    <DataMember(Name:="giftId", EmitDefaultValue:=False)>
    Public Property GiftID As Integer

End Class

<DataContract(Namespace:="http://eltelix.com/")>
Public NotInheritable Class GiftListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        Gifts = New List(Of Gift)
    End Sub

    ''' <summary>
    ''' There is no EmitDefaultValue setting here, so "gifts" is always written: an empty list as an
    ''' empty array and Nothing as null.
    ''' </summary>
    <DataMember(Name:="gifts")>
    Public Property Gifts As List(Of Gift)

End Class

<DataContract(Namespace:="http://eltelix.com/")>
Public NotInheritable Class GivingSummary
    <DataMember(Name:="constituentId", EmitDefaultValue:=False)>
    Public Property ConstituentID As Integer?

    <DataMember(Name:="lifetimeGiving", EmitDefaultValue:=False)>
    Public Property LifetimeGiving As Single?

End Class

<DataContract(Namespace:="http://eltelix.com/")>
Public NotInheritable Class GivingSummaryListWrapper
    Inherits ServiceCallResponseWrapper

    Public Sub New()
        GivingSummaries = New List(Of GivingSummary)
    End Sub

    <DataMember(Name:="givingSummaries")>
    Public Property GivingSummaries As List(Of GivingSummary)

End Class
