' Declares the enumerations that the web-service proxy types use when these values travel as XML.
' Each enum is tied to an XML namespace through XmlType, and XmlSerializer writes and reads a
' member by its name. The member names must therefore match the text the service sends and
' expects, and a name the serializer does not know makes deserialization fail. No member sets an
' explicit value, so each member's integer is its position counting from zero, which matters only
' where code casts to or from Integer. The enums are independent of one another and hold no state.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace NonprofitCentralServiceProxy

    ''' <summary>
    ''' Three members with values 0 to 2; RaiseError, at 0, is also what any unassigned field of
    ''' this type reads as.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_table")>  _
    Public Enum OnDeleteEnumType

        RaiseError

        CascadeDelete

        SetToNull
    End Enum

    ''' <summary>
    ''' Sixteen codes numbered 0 to 15, so GeneralError, value 0, is the value an unassigned field
    ''' of this type holds.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Enum ServiceErrorCode

        GeneralError

        AccessDenied

        InvalidAppDatabaseName

        InvalidRequest

        BadWebConfig

        DbTransactionOutOfSync

        DbConnectionError

        DataFormError

        BadMetaData

        ServiceExecutionError

        BusinessProcessError

        InvalidAPIUse

        DatabaseRevisionMismatch

        InvalidSiteInfoID

        InvalidProductIsHash

        ProductListNotLoaded
    End Enum

    ''' <summary>
    ''' SaveAllValues is 0 and SaveLastNValues is 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_kpi")>  _
    Public Enum KpiInstanceHistoryType

        SaveAllValues

        SaveLastNValues
    End Enum

    ''' <summary>
    ''' AdhocQuery is 0 and SmartQueryInstance is 1, while SelectionQueryType below puts AdHoc at 1
    ''' and Smart at 2. Converting between the two by integer cast therefore lands on a different
    ''' member, so map them by name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_commontypes")>  _
    Public Enum QueryType

        AdhocQuery

        SmartQueryInstance
    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_recordoperation")>  _
    Public Enum RecordOperationType

        Delete

        Update
    End Enum

    ''' <summary>
    ''' Five members, 0 to 4; XmlType sets only the namespace, so the lowercase type name is used as
    ''' the XML type name exactly as written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_report")>  _
    Public Enum sqlobjecttype

        SQLView

        SQLStoredProc

        SQLFunction

        SQLTableValueFunction

        SQLTable
    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_datalist")>  _
    Public Enum RSSDescriptionRendererType

        DefaultRenderer

        CustomComponent
    End Enum

    ''' <summary>
    ''' Twenty-six members, from None = 0 through Page = 25. Appending a member at the end keeps
    ''' existing integers unchanged, while inserting one in the middle shifts every later value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Enum SecurityFeatureType

        None

        Form

        DataList

        RecordOperation

        BusinessProcess

        Dashboard

        SearchList

        SimpleDataList

        Task

        SmartQuery

        AdHocQueryView

        BatchType

        AddCodeTableEntry

        UpdateCodeTableEntry

        DeleteCodeTableEntry

        Batch

        BatchTemplate

        Kpi

        MergeTask

        SmartField

        GlobalChange

        ReportParameter

        SystemPrivilege

        BatchTemplateCustomize

        BatchProcessor

        Page
    End Enum

    ''' <summary>
    ''' Nineteen operators, from IsEqualTo = 0 to SoundsLike = 18. Each negated form sits right
    ''' after its positive one, e.g. IsOneOf = 2 and IsNotOneOf = 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Enum QueryOperatorType

        IsEqualTo

        IsNotEqualTo

        IsOneOf

        IsNotOneOf

        IsLessThan

        IsLessThanOrEqualTo

        IsGreaterThan

        IsGreaterThanOrEqualTo

        IsBetween

        IsNotBetween

        IsLike

        IsNotLike

        IsBlank

        IsNotBlank

        BeginsWith

        DoesNotBeginWith

        Contains

        DoesNotContain

        SoundsLike
    End Enum

    ''' <summary>
    ''' Here ThisMonth is 7, while in the two month-based enums that follow ThisMonth is 1, so
    ''' same-named members of these types are not interchangeable by number.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Enum QueryDateFilterType

        SpecificDate

        Today

        Yesterday

        Tomorrow

        ThisWeek

        LastWeek

        NextWeek

        ThisMonth

        LastMonth

        NextMonth

        MonthToDate

        ThisQuarter

        LastQuarter

        NextQuarter

        QuarterToDate

        ThisCalendarYear

        LastCalendarYear

        NextCalendarYear

        CalendarYearToDate
    End Enum

    ''' <summary>
    ''' MonthDay and the three relative months take values 0 to 3, which puts January at 4 and
    ''' December at 15. A calendar month number is the value minus 3 (March: 6 - 3 = 3).
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Enum QueryMonthDayFilterType

        MonthDay

        ThisMonth

        LastMonth

        NextMonth

        January

        February

        March

        April

        May

        June

        July

        August

        September

        October

        November

        December
    End Enum

    ''' <summary>
    ''' January sits at 7 here, after FuzzyDate and six relative members, so the calendar month is
    ''' the value minus 6 (December: 18 - 6 = 12).
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Enum QueryFuzzyDateFilterType

        FuzzyDate

        ThisMonth

        LastMonth

        NextMonth

        ThisCalendarYear

        LastCalendarYear

        NextCalendarYear

        January

        February

        March

        April

        May

        June

        July

        August

        September

        October

        November

        December
    End Enum

    ''' <summary>
    ''' View = 0, TableFunction = 1, StoredProcedure = 2; unlike sqlobjecttype, it lists no scalar
    ''' function or table member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Enum QueryObjectType

        View

        TableFunction

        StoredProcedure
    End Enum

    ''' <summary>
    ''' None = 0 makes "no selection" the value an unassigned field of this type holds.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")>  _
    Public Enum SelectionQueryType

        None

        AdHoc

        Smart
    End Enum
End Namespace
