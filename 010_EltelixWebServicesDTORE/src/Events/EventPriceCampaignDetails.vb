Imports System.Runtime.Serialization

Namespace Events

    ''' <summary>Contains Prices and Campaigns associated with the specified event.</summary>
    <DataContract([Namespace]:="http://eltelix.com/")> _
    Public Class EventPriceCampaignDetails

        ''' <summary>
        ''' Uses the same wire names as Event but does not inherit from it, so a change to one class
        ''' is not carried to the other.
        ''' </summary>
        Private _EventID As Integer?
        Private _Name As String
        Private _UserDefinedID As String
        ''' <summary>
        ''' Date is not nullable. An unset date holds Date.MinValue, which EmitDefaultValue False
        ''' leaves out of the payload, and Date.MinValue is also what a reader gets back when the
        ''' element is absent.
        ''' </summary>
        Private _StartDate As Date
        Private _EndDate As Date
        ''' <summary>
        ''' The summary treats this as a time of day, but the whole Date value, date part included,
        ''' goes into the payload.
        ''' </summary>
        Private _StartTime As Date
        Private _EndTime As Date
        ''' <summary>
        ''' Prices and Campaigns have no EmitDefaultValue setting, so Nothing is written as a nil
        ''' element rather than left out.
        ''' </summary>
        Private _Prices As List(Of EventPrice)
        Private _Campaigns As List(Of Campaign)

        ''' <summary>(S) The unique ID assigned to each individual event by Eltelix CRM.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="eventId")> _
        Public Property EventID() As Integer?
            Get
                Return _EventID
            End Get
            Set(ByVal Value As Integer?)
                _EventID = Value
            End Set
        End Property

        ''' <summary>(S) The name that identifies the event throughout all the operations that occur within Eltelix CRM.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="name")> _
        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal Value As String)
                _Name = Value
            End Set
        End Property


        ''' <summary>(S) The user ID assigned by the organization for referencing the event in Eltelix CRM.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="userDefinedId")> _
        Public Property UserDefinedID() As String
            Get
                Return _UserDefinedID
            End Get
            Set(ByVal Value As String)
                _UserDefinedID = Value
            End Set
        End Property

        ''' <summary>(S) The date the event begins.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="startDate")> _
        Public Property StartDate() As Date
            Get
                Return _StartDate
            End Get
            Set(ByVal Value As Date)
                _StartDate = Value
            End Set
        End Property

        ''' <summary>(S) The date the event ends.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="endDate")> _
        Public Property EndDate() As Date
            Get
                Return _EndDate
            End Get
            Set(ByVal Value As Date)
                _EndDate = Value
            End Set
        End Property

        ''' <summary>(S) The time of day the event begins.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="startTime")> _
        Public Property StartTime() As Date
            Get
                Return _StartTime
            End Get
            Set(ByVal Value As Date)
                _StartTime = value
            End Set
        End Property

        ''' <summary>(S) The time of day the event ends.</summary>
        <DataMember([EmitDefaultValue]:=False, Name:="endTime")> _
        Public Property EndTime() As Date
            Get
                Return _EndTime
            End Get
            Set(ByVal Value As Date)
                _EndTime = Value
            End Set
        End Property

        ''' <summary>(S) Specifies that a price was called success when the method was executed.</summary>
        <DataMember([Name]:="prices")> _
        Public Property Prices() As List(Of EventPrice)
            Get
                Return _Prices
            End Get
            Set(ByVal value As List(Of EventPrice))
                _Prices = value
            End Set
        End Property

        ''' <summary>(S) Specifies that a campaign was called success when the method was executed.</summary>
        <DataMember([Name]:="campaigns")> _
        Public Property Campaigns() As List(Of Campaign)
            Get
                Return _Campaigns
            End Get
            Set(ByVal value As List(Of Campaign))
                _Campaigns = value
            End Set
        End Property

        ''' <summary>Initializes the prices and campaigns.</summary>

        Public Sub New()
            ' Deserialization does not call this constructor, so lists missing from an incoming
            ' payload stay Nothing.
            Prices = New List(Of EventPrice)
            Campaigns = New List(Of Campaign)
        End Sub

    End Class
End Namespace
