' Stands in for the RE7 host's BBInterfaces interfaces: the members the project's callers use and the
' ones 016's ComImport classes implement explicitly, with the shapes those fix. Plain interfaces (no
' ComImport), so the stand-in host objects and the query engine implement them in managed code.
Namespace PIA.RE7.BBInterfaces

    Public Interface IBBMetaField
        ReadOnly Property Count As Integer
        ReadOnly Property TableNumber(ByVal lFieldConstant As Integer) As Integer
        ReadOnly Property MaxFieldLength(ByVal lFieldConstant As Integer) As Integer
        Property UserLookup(ByVal lFieldConstant As Integer) As Boolean
        ReadOnly Property UserTableNumber(ByVal lFieldConstant As Integer) As Integer
    End Interface

    Public Interface IBBDataObject
        Property Fields(ByVal lFieldConstant As Integer) As Object
        ReadOnly Property Count As Integer
        ReadOnly Property Dirty As Boolean
        ReadOnly Property Initialized As Boolean
        ReadOnly Property MetaField As IBBMetaField
        Property Tag As String
        Sub Validate()
        Sub CloseDown()
    End Interface

    Public Interface IBBSpecificRule
    End Interface

    Public Interface IBBDeletionRule
        Function Count() As Integer
        Function Description(ByVal lRuleNumber As Integer) As String
    End Interface

    Public Interface IBBSearchCriteriaData
        Sub CloseDown()
    End Interface

    Public Interface IBBSearchCriteriaDataEx
    End Interface

    Public Interface IBBSearchScreen
    End Interface

    Public Interface IBBTopObject
        Sub Init(ByRef oSessionContext As IBBSessionContext)
        Sub Load(ByVal lID As Integer)
        Sub Save()
        Sub CloseDown()
    End Interface

    Public Interface IBBPermissionInfo
        Function CanBeSaved(Optional ByRef lDeniedReason As bbCantSaveReasons = 0, Optional ByRef sDeniedMsg As String = Nothing) As Boolean
        Function CanBeDeleted(Optional ByRef lDeniedReason As bbCantSaveReasons = 0, Optional ByRef sDeniedMsg As String = Nothing) As Boolean
    End Interface

    Public Interface IBBDataCollection
        Inherits IEnumerable
        ReadOnly Property Count As Integer
        Function IsMember(ByVal lRecordID As Integer) As Boolean
        Default ReadOnly Property Item(ByVal Index As Object) As IBBDataObject
        Shadows Function GetEnumerator() As IEnumerator
        Sub Remove(ByVal Index As Object)
        ReadOnly Property MetaField As IBBMetaField
    End Interface

    Public Interface IBBUICollection
        Function GetEnumerator() As IEnumerator
        ReadOnly Property MetaField As IBBMetaField
    End Interface

    Public Interface IBBUIForm
        Sub CloseDown()
        Sub Init(ByRef oSC As IBBSessionContext)
    End Interface

    Public Interface IBBUIConfirmed
    End Interface

    Public Interface IBBAttribute
        Property Fields(ByVal lFieldConstant As Integer) As Object
        ReadOnly Property AttributeDataType As bbAttributeTypes
    End Interface

    Public Interface IBBAttributes
        Function Add() As IBBAttribute
    End Interface

    Public Interface IBBAttributesAPI
        Function Add() As IBBAttribute
        Function Count() As Integer
        Function IsMember(ByVal lAttributeID As Integer) As Boolean
        Function Item(ByVal vIndex As Object) As IBBAttribute
        Function GetEnumerator() As IEnumerator
        Sub Remove(ByVal vAttributeOrID As Object)
        ReadOnly Property MetaField As IBBMetaField
        Sub BeginCollectionTransaction()
        Sub CommitCollectionTransaction()
        Sub RollbackCollectionTransaction()
        ReadOnly Property InTransaction As Boolean
        Property Dirty As Boolean
    End Interface

    Public Interface IBBQueryServer
        Sub Init(ByRef qsc As IBBSessionContext)
        Sub CloseDown()
        Sub GetDataObjectViewToJoinOn(ByVal lQueriesID As Integer, ByRef sViewName As String, ByRef sIDFieldName As String, ByRef sOrderBy As String, ByVal lValidQueryType As bbQueryTypes, ByVal bIgnoreQueryOrder As Boolean)
        Function MapSearchTypeToDataConst(ByVal SearchType As bbSearchTypes) As bbDataObjConstants
        Function RecordIsInQuery(ByVal lQID As Integer, ByVal lRecordID As Integer) As Boolean
        Function LookupQueryIDByName(ByVal sName As String) As Integer
        Function GetQueryTypeFormatandName(ByVal lqueryid As Integer, ByRef lQType As bbQueryTypes, ByRef lQFormat As Integer, ByRef sQName As String, Optional ByRef lSearchType As bbSearchTypes = 0) As Boolean
        ReadOnly Property QueryHeader As Object
        Property ComingFromQueue As Boolean
    End Interface

    Public Interface IBBQueryHeader
        Property QueryID As Integer
        Property FromQueue As Boolean
        Property DeceasedConstituents As Boolean
        Property InactiveConstituents As Boolean
        Property NovalidAddr As Boolean
    End Interface

    Public Interface IBBStaticDataServer
        Function StaticGetTableDataArray(ByVal StaticTableNum As Integer) As Object
    End Interface

    Public Interface IBBDataSecurity
        ReadOnly Property EncryptionMethod(ByVal lFieldConstant As Integer) As EBBEncryptionMethods
        ReadOnly Property MaskCharacter(ByVal lFieldConstant As Integer) As String
        ReadOnly Property MaskExpression(ByVal lFieldConstant As Integer) As String
        ReadOnly Property MaskField(ByVal lFieldConstant As Integer) As Boolean
        ReadOnly Property UnmaskedCharacterCount(ByVal lFieldConstant As Integer) As Integer
        ReadOnly Property UnmaskedCharacterPosition(ByVal lFieldConstant As Integer) As EBBUnmaskedCharacterPosition
    End Interface

    Public Interface IBBSortedCollection
        Inherits IEnumerable
        Sub Add(ByVal Item As Object, Optional ByVal Key As Object = Nothing, Optional ByVal SortKey As Object = Nothing)
        Default ReadOnly Property Item(ByVal Key As Object) As Object
        ReadOnly Property Count As Integer
        Function Exists(ByVal Key As Object) As Boolean
        Function Keys() As Object
        Sub RemoveAll()
    End Interface

    Public Interface IBBCommonCode2
        Function BuildFullAddressNew(ByVal sAddressBlock As String, ByVal sCity As String, ByVal sState As String, ByVal sZip As String, ByVal lCounty As Object, ByVal lCountry As Object, Optional ByVal sExtra1 As String = "", Optional ByVal sExtra2 As String = "") As String
    End Interface

    Public Interface IBBDataObjectHelper
        Sub Init(ByRef oSessionContext As IBBSessionContext, Optional ByVal bReadOnly As Boolean = False)
        Sub CloseDown()
        Function FormatDataSecurityField(ByVal oDataObject As Object, ByVal lFieldConstant As Integer, ByVal vValue As Object, Optional ByVal bForDisplay As Boolean = True, Optional ByVal bMask As Boolean = True) As Object
        Function EncryptDataSecurityField(ByVal oDataObject As Object, ByVal lFieldConstant As Integer, ByVal vValue As Object) As Object
    End Interface

    Public Interface IBBFormMetaData
        Sub Init(ByRef oSessionContext As IBBSessionContext, Optional ByVal oReport As Object = Nothing)
        Sub CloseDown()
    End Interface

    Public Interface IBBMetaProvider
        Sub Init(ByRef oSC As IBBSessionContext, ByVal lMetaConst As bbMetaObjects)
        Sub CloseDown()
    End Interface

    Public Interface IBBMedia
        Property Fields(ByVal lFieldConstant As Integer) As Object
    End Interface

    Public Interface IBBMediaObjectHandler
        Sub Init(ByRef oSessionContext As IBBSessionContext)
        Sub CloseDown()
        Function GetOleObjectString(ByVal sFileName As String, ByVal sReturn As String, ByVal lPageCount As Integer, ByVal lTotalPages As Integer) As String
        Function SaveToOleFile(ByVal sSourceFile As String, ByRef sFileName As String, ByRef sReturn As String, ByRef lPageCount As Integer, ByRef lTotalPages As Integer) As Boolean
    End Interface

    Public Interface IBBPayCloud
        Sub Init(ByRef oSessionContext As IBBSessionContext, ParamArray ByVal vArgs() As Object)
        Sub CloseDown()
        Function CreditCardUpdaterNumRegistered() As Integer
        Function CreditCardUpdaterNumDeregistered() As Integer
    End Interface

    Public Interface IBBProcessCallback
        Sub ItemProcessed(Optional ByVal lItems As Integer = 1, Optional ByRef bCancel As Boolean = False)
    End Interface

    ''' <summary>A host window's position and size in pixels.</summary>
    Public Interface IBBPixelGeometry
        ReadOnly Property Left As Single
        ReadOnly Property Top As Single
        ReadOnly Property Width As Single
        ReadOnly Property Height As Single
    End Interface

    ''' <summary>Loading of chosen fields only on a collection.</summary>
    Public Interface IBBFieldDefer
        Sub DeferFields()
        Sub RequestException(ByVal lField As Object)
    End Interface

    Public Interface IBBProgressForm
        Property TooltipCaption As String
        Property NoMaximumInTooltipCaption As Boolean
    End Interface

    Public Interface IBBProgressClient
        Function CalculateNumberofItems() As Integer
        Sub CancelQuery(ByRef bResumeProcess As Boolean)
        Sub StartProcess(ByVal oProgressForm As IBBProcessCallback)
    End Interface

    Public Interface IBBReportCustomForm
        Sub ReleaseUnmanagedResources()
        ReadOnly Property CustomTabs As IBBSortedCollection
        ReadOnly Property Text As String
        ReadOnly Property ValueSet As String
    End Interface

    Public Interface IBBReportCustomFormHelp
        ReadOnly Property HelpContextId(ByVal eTabKey As Integer) As Integer
        ReadOnly Property HelpFile As String
    End Interface

    Public Interface IBBReportMetaData
        Function PropertyDataObject(ByVal lOffset As EReR_ParameterTypeOffSets, ByVal lProperty As Integer, Optional ByVal lInstance As Integer = 1, Optional ByVal vSelection As Object = Nothing, Optional ByVal vExtra As Object = Nothing) As IBBDataObject
        Function PropertyMetaData(ByVal lOffset As EReR_ParameterTypeOffSets, ByVal lProperty As Integer, Optional ByVal vSelection As Object = Nothing) As Object
        Sub RemovePropertyValues(ByVal lOffset As EReR_ParameterTypeOffSets, ByVal lProperty As Integer, Optional ByVal vSelection As Object = Nothing)
        ReadOnly Property SearchTypes As Object
    End Interface

    Public Interface IBBReportInstance
        Sub Init(ByRef oSessionContext As IBBSessionContext, ParamArray ByVal vArgs() As Object)
        Function Process(ParamArray ByVal vArgs() As Object) As Object
        ReadOnly Property ProcessSelected As Object
        Sub CloseDown()
        Function PropertyDataObject(ByVal lOffset As EReR_ParameterTypeOffSets, ByVal lProperty As Integer, Optional ByVal lInstance As Integer = 1, Optional ByVal vSelection As Object = Nothing, Optional ByVal vExtra As Object = Nothing) As IBBDataObject
        Property ParametersReportSpecific(ByVal lIndex As Integer) As Object
        ReadOnly Property RecordsAdded As Integer
    End Interface

    Public Interface IBBShellHost
        Sub LoadPage(ByVal sUrl As String)
    End Interface

    Public Interface IBBObjectListener
    End Interface

    Public Interface IBBTabDefinition
    End Interface

    Public Interface IBBFilterField
    End Interface

    Public Interface IBBSelectField
    End Interface

    Public Interface IBBSortField
    End Interface

    Public Interface IBBMetaProperty
    End Interface

    Public Interface IBBMetaLegend
    End Interface

    Public Interface IBBMRUItem
    End Interface

    Public Interface IBBMoveClient
    End Interface

    Public Interface IBBMoveServer
    End Interface

    Public Interface IBBOutputFieldsUI
    End Interface

    Public Interface IBBCriteriaFieldsUI
    End Interface

    Public Interface IBBQueryAddressDataObject
    End Interface

    Public Interface IBBQueryRepCritServer
    End Interface

    Public Interface IBBQueryUISearch
    End Interface

    Public Interface IBBQueryUISearchCriteria
    End Interface

    Public Interface IBBQueueProcessResults
    End Interface

    Public Interface IBBRecordFinder
    End Interface

    Public Interface IBBSqlStmtEx
    End Interface

    Public Interface IBBNotepad
        Property Fields(ByVal lField As Integer) As Object
    End Interface

    Public Interface IBBPhone
        Property Fields(ByVal lField As Integer) As Object
    End Interface

    Public Interface IBBNotepadsAPI
        Function Add() As IBBNotepad
        Function Count() As Integer
        Function Item(ByVal vIndex As Object) As IBBNotepad
        Sub Remove(ByVal vNotepadOrID As Object)
    End Interface

    Public Interface IBBAction2
        ReadOnly Property Notepads As IBBNotepadsAPI
    End Interface

    Public Interface IBBSuperDataExtension
        Property TryTrustedConnectionFirst As Boolean
    End Interface

    Public Interface IBBPhonesParent
        ReadOnly Property Phones As Object
    End Interface

End Namespace

Namespace PIA.RE7.IObjectSafety
    ' Stands in for the IObjectSafety type library interface that 016's classes list.
    Public Interface IObjectSafety
        Sub GetInterfaceSafetyOptions(ByVal riid As Integer, ByRef pdwSupportedOptions As Integer, ByRef pdwEnabledOptions As Integer)
        Sub SetInterfaceSafetyOptions(ByVal riid As Integer, ByVal dwOptionsSetMask As Integer, ByVal dwEnabledOptions As Integer)
    End Interface
End Namespace

Namespace Global.VBA
    ' Stands in for the VB6 runtime's Collection interface that 016 passes.
    Public Interface Collection
        Inherits IEnumerable
        Sub Add(ByRef Item As Object, Optional ByRef Key As Object = Nothing, Optional ByRef Before As Object = Nothing, Optional ByRef After As Object = Nothing)
        Function Count() As Integer
        Default ReadOnly Property Item(ByVal Index As Object) As Object
        Sub Remove(ByRef Index As Object)
    End Interface
End Namespace
