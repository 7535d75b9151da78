' Describes one gift for XML exchange: amounts and dates, fund and campaign numbers, the payment
' method, and nested records for direct debit, tribute and acknowledgee, recurrence, check,
' designations and surveys. Each nested class is declared beside the field that holds it and uses
' the same XML namespace. Two properties shape their values: the transaction Guid reads as empty
' unless the payment flag is set, and the check number is cut to 20 characters. Clone gives the
' shallow copy that GiftTransaction.Clone builds on.
Imports System
Imports System.Xml.Serialization
Imports System.ComponentModel.DataAnnotations
Imports Eltelix.WebServices.Common
Imports Eltelix.WebServices.Common.Validation.DataAnnotations

Namespace LO.Data

    <Serializable()> _
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public NotInheritable Class GiftInformation

        ''' <summary>
        ''' With no explicit values, members number from 0 in the listed order, so USD is 0,
        ''' DEFAULTLOCALE is 6 and JPY is 9. CurrencyType has no initializer, so it starts as USD.
        ''' Adding a member at the end keeps the existing numbers, while inserting one shifts every
        ''' later member.
        ''' </summary>
        Enum eCurrencyType
            USD
            EUR
            GBP
            AUD
            CAD
            NZD
            DEFAULTLOCALE
            SGD
            HKD
            JPY
        End Enum

        Public Amount As Single
        Public ReceiptAmount As Single
        ''' <summary>
        ''' Both dates are kept as plain text, so nothing here checks their format.
        ''' </summary>
        Public ReceiptDate As String
        Public GiftDate As String

        Public FundID As Int32
        Public CampaignID As Int32
        Public AppealID As Int32
        Public PackageID As Int32
        Public GiftSubTypeID As Int32

        ''' <summary>
        ''' CreditCard is the zero value. That is why PaymentMethod is explicitly set to None, so an
        ''' unassigned gift does not read as a card payment.
        ''' </summary>
        Enum EPaymentMethod
            CreditCard
            Pledge
            DirectDebit
            Check
            Waive
            None
            Cash
        End Enum

        Public PaymentMethod As EPaymentMethod = EPaymentMethod.None
        Public Property IsBBMSPayment As Boolean = False

        Private _BBMSTransactionGuid As Guid
        ''' <summary>
        ''' The stored Guid and the flag are independent, so they can be set in either order. For
        ''' example, after setting a Guid G with IsBBMSPayment False, the getter returns Guid.Empty;
        ''' after the flag becomes True, it returns G. XmlSerializer reads through this getter, so
        ''' serialized output carries the empty Guid whenever the flag is False.
        ''' </summary>
        Public Property BBMSTransactionGuid() As Guid
            Get
                Return If(IsBBMSPayment, _BBMSTransactionGuid, Guid.Empty)
            End Get
            Set(value As Guid)
                _BBMSTransactionGuid = value
            End Set
        End Property

        'CREDIT CARD DATA
        Public CreditType As String
        Public CardHolderName As String
        Public CreditCardNumber As String
        Public ExpirationMonth As String
        Public ExpirationYear As String

        Public Anonymous As Boolean
        Public GiftAid As Boolean

        Public DirectDebit As DirectDebitInformation

        <Serializable()> _
        <XmlType(Namespace:="urn:eltelix.RE7.XDATA")>
        Public NotInheritable Class DirectDebitInformation

            Public Property FinancialInstitution As String
            Public Property RoutingNumber As String

            ''' <summary>
            ''' Values start at 1, so 0 matches no member. AccountType avoids that by starting as
            ''' Savings.
            ''' </summary>
            Enum EAccountType
                Checking = 1
                Savings = 2
                Other = 3
            End Enum

            Enum SettledStatus
                Unknown = 0
                Ach_submitted = 1
                Settled = 2
                Ach_returned_timely = 3
                Ach_returned_debit = 4
                Failed_refund = 5
                Timeout = 6
                Returned = 7
            End Enum

            Public Property AccountType As EAccountType = EAccountType.Savings
            Public Property AccountNumber As String
            Public Property AccountHolderName As String
            Public Property ConstituentBankID As Int32
            ''' <summary>
            ''' ACHSettled starts as Settled, not as Unknown, which is the zero value.
            ''' </summary>
            Public Property ACHSettled As SettledStatus = SettledStatus.Settled
        End Class

        ' TRIBUTE
        <ValidateObject>
        Public Tribute As TributeInformation
        <XmlType(Namespace:="urn:eltelix.RE7.XDATA")>
        Public NotInheritable Class TributeInformation

            Public Name As String
            Public LastName As String
            Public FirstName As String

            Public Property PendingCreateNewTribute As Boolean

            <XmlType(Namespace:="urn:eltelix.RE7.XDATA")>
            Public NotInheritable Class AcknowledgeeInformation

                Public FullName As String
                Public LastName As String
                Public FirstName As String
                Public AcknowledgeeID As Int32
                Public Address As AddressInformation
                Public Phone As String
                Public EmailAddress As String
                Public PhoneTypes As PhoneTypeInformation

                Public SelfAcknowledge As Boolean

                Public Property LinkedRelationshipID As Int32

            End Class

            Public Acknowledgee As AcknowledgeeInformation

            Public Const MaxTributeMessage As Integer = 100
            Public Property Description As String

            Public TributeType As String
            Public TributeID As Int32
            Public TributeRecordID As Int32

        End Class

        ' RECURRENCE
        Public Recurrence As RecurrenceInformation
        <Serializable()> _
        <XmlType(Namespace:="urn:eltelix.RE7.XDATA")>
        Public NotInheritable Class RecurrenceInformation

            ''' <summary>
            ''' Only Weekly is explicit, so the rest follow as Monthly 2, Quarterly 3, Annually 4,
            ''' SemiAnnual 5 and BiMonthly 6. Frequency has no initializer, so a new record holds 0,
            ''' which is no named member.
            ''' </summary>
            Enum ERecurrenceFrequency
                Weekly = 1
                Monthly
                Quarterly
                Annually
                SemiAnnual
                BiMonthly
            End Enum

            Enum ERecurrencePosition
                First = 1
                Second
                Third
                Fourth
                Last
            End Enum

            Public Frequency As ERecurrenceFrequency
            ''' <summary>
            ''' Position runs from First 1 to Last 5 and is set to First, so unlike Frequency it
            ''' never starts at an unnamed 0.
            ''' </summary>
            Public Position As ERecurrencePosition = ERecurrencePosition.First

            Public StartDate As String
            Public EndDate As String

            ''' <summary>
            ''' This is System.DayOfWeek, where Sunday is 0, so its numbering differs from the
            ''' 1-based enums above.
            ''' </summary>
            Public DayOfWeek As DayOfWeek
            Public Day As Integer
            Public Month As Integer

            Public ProcessNow As Boolean

        End Class


        Public IsPaymentTowardsExistingPledge As Boolean
        Public ExistingPledgeBackOfficeID As String

        <ValidateObject>
        Public Property Check As CheckInformation
        <XmlType(Namespace:="urn:eltelix.RE7.XDATA")>
        Public NotInheritable Class CheckInformation

            Private Const MaxCheckNumberLength As Integer = 20
            ''' <summary>
            ''' StringLengthAttribute fills {1} with its maximum length, so the message reads "can't
            ''' exceed 20 characters".
            ''' </summary>
            <StringLength(MaxCheckNumberLength, ErrorMessage:="Check number can't exceed {1} characters in RE")>
            Public Property Number As String
                Set(theNewValue As String)
                    ' Left trims longer input to the first 20 characters, so a 25-character number
                    ' keeps characters 1 to 20. Left also turns Nothing into an empty string.
                    checkNumber = Left(theNewValue, MaxCheckNumberLength)
                End Set
                Get
                    Return checkNumber
                End Get
            End Property
            Private checkNumber As String

            Public [Date] As DateTime

        End Class

        Public CurrencyType As eCurrencyType
        Public PaymentNumber As Integer
        Public LuminateGiftID As String
        Public LuminateRecurringGiftID As String
        Public LuminateDonationType As String
        Public LuminateDonationFormName As String
        Public LuminateTicketDescription As String
        Public LuminateSolicitorLocalID As String
        Public LuminateTeamName As String
        Public RelatedAttendees As String

        Public Attributes() As AttributeInformation

        'DESIGNATION
        Public Designations() As DesignationInformation
        <Serializable()> _
        <XmlType(Namespace:="urn:eltelix.RE7.XDATA")>
        Public NotInheritable Class DesignationInformation

            Public Amount As Decimal
            Public WriteInName As String
            Public WriteInNameProcessed As Boolean
            Public BackOfficeID As Int32

        End Class

        Public MarkGiftAsReceipted As Boolean

        Public Surveys() As SurveyDataInformation

        <Serializable()> _
        <XmlType(Namespace:="urn:eltelix.RE7.XDATA")>
        Public NotInheritable Class SurveyDataInformation
            Public Name As String
            Public SurveyQuestion As String
            Public SurveyAnswer As String
        End Class

        Public eReceiptNumber As Integer
        Private _eReceiptStack As Integer
        Public Property eReceiptStack As Integer
            Get
                Return _eReceiptStack
            End Get
            Set(value As Integer)
                _eReceiptStack = value
            End Set
        End Property

        Public IsPaymentTowardsExistingRecurringGift As Boolean
        Public ExistingRecurringGiftBackOfficeID As String

        ''' <summary>
        ''' MemberwiseClone copies only the top level. Value fields such as Amount are independent
        ''' in the copy, but Tribute, Recurrence, Check, DirectDebit and the arrays stay shared, so
        ''' changing copy.Tribute.Name also changes the original.
        ''' </summary>
        Public Function Clone() As GiftInformation
            Return DirectCast(Me.MemberwiseClone(), GiftInformation)
        End Function


    End Class

End Namespace
