Imports System.Runtime.InteropServices

Namespace PIA.RE7.BBInterfaces

#Region "BB Enums"

    ''' <summary>
    ''' The Guid attribute fixes the identity this enum takes when it is exported to a COM type
    ''' library. COM clients built against that identity would no longer match if it changed.
    ''' </summary>
    <Guid("5EEF5361-F271-11D2-BD3D-00E0290E1347")> _
    Public Enum EBBProductTypes
        ''' <summary>
        ''' Each member's value is its position counting from 1 (bbPRODUCT_RE_ALUM = 1,
        ''' bbPRODUCT_RE_MEMBERSHIP = 2). Inserting or reordering a member shifts every later value
        ''' passed across COM.
        ''' </summary>
        bbPRODUCT_RE_ALUM = 1
        bbPRODUCT_RE_MEMBERSHIP
        bbPRODUCT_RE_TRIBUTE
        bbPRODUCT_RE_SEARCH
        ''' <summary>
        ''' bbPRODUCT_RE_EVENT works out to 5 and bbPRODUCT_RE_SEARCH above it to 4. The alias
        ''' members near the end of the enum reuse these two values.
        ''' </summary>
        bbPRODUCT_RE_EVENT
        bbPRODUCT_RE_VOLUNTEER
        bbPRODUCT_RE_QUEUE
        bbPRODUCT_RE_ZIP
        bbPRODUCT_RE_IMPORT
        bbPRODUCT_RE_POSTAL
        bbPRODUCT_RE_BATCH
        bbPRODUCT_RE_REPORT_WRITER
        bbPRODUCT_RE_MEDIA
        bbPRODUCT_RE_FAST
        bbPRODUCT_RE_AUTO_REMIND
        bbPRODUCT_RE_FULL_SECURITY
        bbPRODUCT_RE_OPEN
        bbPRODUCT_RE_EFT
        bbPRODUCT_RE_LOTTERY
        bbPRODUCT_RE_US
        bbPRODUCT_RE_UK
        bbPRODUCT_RE_SPAIN
        bbPRODUCT_RE_CANADA
        bbPRODUCT_RE_AU
        bbPRODUCT_RE_NZ
        bbPRODUCT_RE_VBA
        bbPRODUCT_RE_API
        bbPRODUCT_RE_SATORI
        bbPRODUCT_RE_ACCUMAIL
        bbPRODUCT_RE_ACTION_TRACK
        bbPRODUCT_RE_ANNOTATIONS
        bbPRODUCT_RE_CUSTOM_RULES
        bbPRODUCT_RE_INTERFUND
        bbPRODUCT_RE_OPX
        bbPRODUCT_RE_USERS
        bbPRODUCT_RE_STANDARD
        bbPRODUCT_RE_MEMSCAN
        bbPRODUCT_RE_QUICKBOOKS
        bbPRODUCT_RE_FRP
        bbPRODUCT_RE_ENTERPRISE
        bbPRODUCT_RE_PLANNEDGIVING
        bbPRODUCT_RE_UNITEDWAY
        bbPRODUCT_RE_CLASS
        bbPRODUCT_RE_NETSOLUTIONS
        bbPRODUCT_RE_PATRONEDGE
        bbPRODUCT_RE_GIVING_HIERARCHY
        bbPRODUCT_RE_NETCOMMUNITY
        bbPRODUCT_RE_AUCTIONTRACKER
        bbPRODUCT_RE_MAPPOINT
        bbPRODUCT_RE_COUNTERPOINT
        ''' <summary>
        ''' bbPRODUCT_RE_GEOCODE_NORTHING is 51, so the eight GEOCODE members run from 51 to 58 in
        ''' this order.
        ''' </summary>
        bbPRODUCT_RE_GEOCODE_NORTHING
        bbPRODUCT_RE_GEOCODE_EASTING
        bbPRODUCT_RE_GEOCODE_DISTRICT
        bbPRODUCT_RE_GEOCODE_NHSCODE
        bbPRODUCT_RE_GEOCODE_NHSREGION
        bbPRODUCT_RE_GEOCODE_WARD
        bbPRODUCT_RE_GEOCODE_WARDSTATUS
        bbPRODUCT_RE_GEOCODE_GRIDSTATUS
        bbPRODUCT_RE_ENTERPRISEIMPORT
        bbPRODUCT_RE_MATCHFINDER
        bbPRODUCT_RE_SMSTEXTMESSAGING
        bbPRODUCT_RE_SATORI_BATCH
        bbPRODUCT_RE_SPHERE
        ''' <summary>
        ''' bbPRODUCT_RE_LUMINATEONLINE is 64, the last auto-numbered member. A member added after
        ''' it would take 65 and silently share the value of kPRE.
        ''' </summary>
        bbPRODUCT_RE_LUMINATEONLINE
        ''' <summary>
        ''' Each alias takes its target's value: eProdTypeEventMgt and bbPT_SpecialEvents are 5, and
        ''' ebbSearch and bbprodRESearch are 4. Enum.ToString on 5 or 4 may return any of the names
        ''' that share the value.
        ''' </summary>
        eProdTypeEventMgt = bbPRODUCT_RE_EVENT
        bbPT_SpecialEvents = bbPRODUCT_RE_EVENT
        ebbSearch = bbPRODUCT_RE_SEARCH
        bbprodRESearch = bbPRODUCT_RE_SEARCH
        ''' <summary>
        ''' The explicit values 65 to 72 continue directly after 64, so every number from 1 to 72
        ''' names a member. A default 0 matches none of them.
        ''' </summary>
        kPRE = 65
        kPIF = 66
        RecordsAndProspect = 67
        bbProduct_Prospect = 68
        ProdNXT = 69
        eProdMobileEnterprise = 70
        eAddress_Updates = 71
        Range_Application_Address_Accelerator_AAC = 72
    End Enum

    ''' <summary>
    ''' This Guid plays the same COM identity role for the environment options enum and must stay
    ''' fixed.
    ''' </summary>
    <Guid("FCED7B78-8835-4B06-94B4-55A4C55FDB0A")> _
    Public Enum EBBEnvironmentOptions
        ''' <summary>
        ''' No explicit values, so members count from 0: eo_BBHosting = 0 up to eo_ConsentEnabled =
        ''' 4. These are the keys for IBBSessionContext2.SessionEnvironment, so keep the order.
        ''' </summary>
        eo_BBHosting
        eo_FuzzyMatching
        eo_SEPASetting
        eo_NXTEnabled
        eo_ConsentEnabled
        ''' <summary>
        ''' Both aliases equal 0, the same as eo_BBHosting. That is also the value an uninitialized
        ''' variable of this type holds.
        ''' </summary>
        forceBBHosting = eo_BBHosting
        ebbBBHosting = eo_BBHosting
    End Enum

#End Region

End Namespace
