// Mends for 016: the coclass and default (_X) interfaces that its classes name and its files lack,
// written from the *Class member lists. [CoClass] names the class that New of the interface makes;
// for the query engine that is the managed class in stubs/Eltelix.PIA.RE7.REQUEX (see Engine/*).
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX
{
    /// <summary>
    /// _CQueryMetaProvider and the CQueryMetaProvider below carry the same GUID, so both name one
    /// IID and a cast of the created object to either one asks for the same interface; neither
    /// declares members of its own.
    /// </summary>
    [ComImport, Guid("56991E1B-5CB6-55D8-9E9C-DE4B3A83EB4A")]
    public interface _CQueryMetaProvider { }

    /// <summary>
    /// C# treats new CQueryMetaProvider() as (CQueryMetaProvider)new CQueryMetaProviderClass(), so
    /// the created object must implement this interface or the cast throws InvalidCastException at
    /// run time.
    /// </summary>
    [ComImport, Guid("56991E1B-5CB6-55D8-9E9C-DE4B3A83EB4A"), CoClass(typeof(CQueryMetaProviderClass))]
    public interface CQueryMetaProvider : _CQueryMetaProvider { }

    /// <summary>
    /// CQueryObject inherits all its members from _CQueryObject and adds none, so code holding a
    /// CQueryObject calls exactly what it would call through the base.
    /// </summary>
    [ComImport, Guid("BBD81616-DA13-5FE1-B7E3-A218DAB03F65"), CoClass(typeof(CQueryObjectClass))]
    public interface CQueryObject : _CQueryObject { }

    [ComImport, Guid("DC633D5C-E0B8-5A74-9709-AE51BE74920A"), CoClass(typeof(CAddressDataObjectClass))]
    public interface CAddressDataObject : _CAddressDataObject { }

    [ComImport, Guid("755721B2-4B0B-52B1-BD72-F7C7339D2442"), CoClass(typeof(CCriteriaFieldsUIClass))]
    public interface CCriteriaFieldsUI : _CCriteriaFieldsUI { }

    /// <summary>
    /// The two properties below are declared on CFilterField itself, so they are reachable through
    /// a CFilterField reference.
    /// </summary>
    [ComImport, Guid("774CD9E1-FA7C-5089-B68B-2823944A65D6"), CoClass(typeof(CFilterFieldClass))]
    public interface CFilterField : _CFilterField
    {
        // One more opening parenthesis before / closing parenthesis after the condition (001 sets them True).
        bool AddExtraParenL2 { get; set; }
        /// <summary>
        /// In a ComImport interface the declaration order of members fixes their vtable slots, so
        /// swapping these two properties would swap which slot each accessor calls on an object
        /// implemented in COM.
        /// </summary>
        bool AddExtraParenR2 { get; set; }
    }

    [ComImport, Guid("BF731FAF-033C-5A15-851C-E729B4249377"), CoClass(typeof(CFilterFieldsClass))]
    public interface CFilterFields : _CFilterFields { }

    /// <summary>
    /// Same pairing as _CQueryMetaProvider: this GUID appears again on CMetaCacheMonitor below.
    /// </summary>
    [ComImport, Guid("144E683A-277A-5681-81CF-2EE9CF2E9BC9")]
    public interface _CMetaCacheMonitor { }

    [ComImport, Guid("144E683A-277A-5681-81CF-2EE9CF2E9BC9"), CoClass(typeof(CMetaCacheMonitorClass))]
    public interface CMetaCacheMonitor : _CMetaCacheMonitor { }

    [ComImport, Guid("E44E29E1-A53A-500B-8C55-5DE738F6E78D"), CoClass(typeof(CObjectClass))]
    public interface CObject : _CObject { }

    [ComImport, Guid("9D189D61-274E-5402-B4B1-ED155B1CDFF8"), CoClass(typeof(COutputFieldsUIClass))]
    public interface COutputFieldsUI : _COutputFieldsUI { }

    [ComImport, Guid("84CD3131-D659-5CA3-97E0-9DDA59A939C4"), CoClass(typeof(CQRepCriteriaClass))]
    public interface CQRepCriteria : _CQRepCriteria { }

    [ComImport, Guid("39672DAE-9DCA-59D6-9FB6-BA8E83986A0E"), CoClass(typeof(CQueryCategoriesClass))]
    public interface CQueryCategories : _CQueryCategories { }

    [ComImport, Guid("4DDA15CC-7CC1-5DFA-8524-D3A46D6EA49D"), CoClass(typeof(CQueryCategoryClass))]
    public interface CQueryCategory : _CQueryCategory { }

    [ComImport, Guid("B3785300-4826-589F-859D-919FE4F5B947"), CoClass(typeof(CQueryFieldTreeClass))]
    public interface CQueryFieldTree : _CQueryFieldTree { }

    /// <summary>
    /// C# treats new CQueryServer() as (CQueryServer)new Engine.QueryServer(), so the server object
    /// comes from that Engine type, which has to implement CQueryServer for the cast to succeed.
    /// </summary>
    [ComImport, Guid("024C66A7-E77F-5AE1-9B18-DDB24C78B2EF"), CoClass(typeof(Engine.QueryServer))]
    public interface CQueryServer : _CQueryServer
    {
        // IBBQueryServer members 014 calls on CQueryServer itself.
        bool ComingFromQueue { get; set; }
        /// <summary>
        /// Get-only and typed object: callers cast the result to the header interface they use, and
        /// that cast throws InvalidCastException if the object does not implement it.
        /// </summary>
        object QueryHeader { get; }
    }

    [ComImport, Guid("536B953B-7C0A-57C3-93DA-5176840EFE5E"), CoClass(typeof(CQuerySetClass))]
    public interface CQuerySet : _CQuerySet { }

    [ComImport, Guid("38A8C8F3-2AF8-53DC-A400-E5FFAB3F3E3F"), CoClass(typeof(CQueryTreeLeavesClass))]
    public interface CQueryTreeLeaves : _CQueryTreeLeaves { }

    [ComImport, Guid("AE2C9F46-7E67-5447-8D92-8B52E5375F40"), CoClass(typeof(CQueryTreeNodesClass))]
    public interface CQueryTreeNodes : _CQueryTreeNodes { }

    [ComImport, Guid("DCB36795-A761-5D6B-8C55-FD5D2FECE0E2"), CoClass(typeof(CQueryXMLClass))]
    public interface CQueryXML : _CQueryXML { }

    [ComImport, Guid("155C262C-A9BB-5639-B64B-9165DF787762")]
    public interface _CRecordFinder { }

    [ComImport, Guid("155C262C-A9BB-5639-B64B-9165DF787762"), CoClass(typeof(CRecordFinderClass))]
    public interface CRecordFinder : _CRecordFinder { }

    [ComImport, Guid("3DC46DBB-7985-55C0-A0CA-554F62F28736"), CoClass(typeof(CRepCritServerClass))]
    public interface CRepCritServer : _CRepCritServer { }

    [ComImport, Guid("16803DDC-ECFA-5A50-8CBE-7E6C07E5F06A")]
    public interface _CSearchScreen { }

    [ComImport, Guid("16803DDC-ECFA-5A50-8CBE-7E6C07E5F06A"), CoClass(typeof(CSearchScreenClass))]
    public interface CSearchScreen : _CSearchScreen { }

    [ComImport, Guid("D74E632B-DAAE-5DCE-98FE-83088BF31EFE"), CoClass(typeof(CSelectFieldClass))]
    public interface CSelectField : _CSelectField
    {
        /// <summary>
        /// A value of 0 is GRP_NONE; GRP_SUM and bbqSUM are both 1, so setting either one stores
        /// the same aggregate.
        /// </summary>
        bbqAGGREGATES Aggregate { get; set; }
    }

    [ComImport, Guid("1B5E4B02-4262-5A55-B20B-C8A4F8494ACC"), CoClass(typeof(CSelectFieldsClass))]
    public interface CSelectFields : _CSelectFields
    {
        /// <summary>
        /// Typed as CSelectFields itself, so the returned value can be used as the coclass
        /// interface with no cast.
        /// </summary>
        CSelectFields self { get; }
    }

    [ComImport, Guid("90BC0450-C5AE-5268-B914-92B00D214195"), CoClass(typeof(CSortFieldClass))]
    public interface CSortField : _CSortField { }

    [ComImport, Guid("85A690B2-2661-522E-8232-BE4EB9F97554"), CoClass(typeof(CSortFieldsClass))]
    public interface CSortFields : _CSortFields { }

    /// <summary>
    /// new CSqlStmt() becomes (CSqlStmt)new Engine.SqlStmt(), by the same rule as CQueryServer.
    /// </summary>
    [ComImport, Guid("EFDE0CC4-DD60-5F51-9A72-CB8F2BFB45F4"), CoClass(typeof(Engine.SqlStmt))]
    public interface CSqlStmt : _CSqlStmt { }

    /// <summary>
    /// Most CSrch pairs below repeat the _CQueryMetaProvider shape: an empty underscore interface
    /// and a coclass interface with the same GUID, neither declaring members.
    /// </summary>
    [ComImport, Guid("5A61D8A4-71D6-5F65-B760-01A721AD6937")]
    public interface _CSrch_Crit_33d { }

    [ComImport, Guid("5A61D8A4-71D6-5F65-B760-01A721AD6937"), CoClass(typeof(CSrch_Crit_33dClass))]
    public interface CSrch_Crit_33d : _CSrch_Crit_33d { }

    [ComImport, Guid("609A0210-CA49-5378-B114-42C979D3D81D")]
    public interface _CSrch_Crit_34d { }

    [ComImport, Guid("609A0210-CA49-5378-B114-42C979D3D81D"), CoClass(typeof(CSrch_Crit_34dClass))]
    public interface CSrch_Crit_34d : _CSrch_Crit_34d { }

    [ComImport, Guid("C62BE74C-1A44-591C-9CCD-AC6BF59AF2E8")]
    public interface _CSrch_crit_13d { }

    [ComImport, Guid("C62BE74C-1A44-591C-9CCD-AC6BF59AF2E8"), CoClass(typeof(CSrch_crit_13dClass))]
    public interface CSrch_crit_13d : _CSrch_crit_13d { }

    [ComImport, Guid("741B7569-AE24-55DC-81BF-4C0253986504")]
    public interface _CSrch_crit_15d { }

    [ComImport, Guid("741B7569-AE24-55DC-81BF-4C0253986504"), CoClass(typeof(CSrch_crit_15dClass))]
    public interface CSrch_crit_15d : _CSrch_crit_15d { }

    [ComImport, Guid("7B7F3FAC-7829-5371-876E-05BCE9383C33")]
    public interface _CSrch_crit_16d { }

    [ComImport, Guid("7B7F3FAC-7829-5371-876E-05BCE9383C33"), CoClass(typeof(CSrch_crit_16dClass))]
    public interface CSrch_crit_16d : _CSrch_crit_16d { }

    [ComImport, Guid("B15F6625-8C20-5146-A21E-0327C0919168")]
    public interface _CSrch_crit_19d { }

    [ComImport, Guid("B15F6625-8C20-5146-A21E-0327C0919168"), CoClass(typeof(CSrch_crit_19dClass))]
    public interface CSrch_crit_19d : _CSrch_crit_19d { }

    [ComImport, Guid("6CD1A043-7112-5DC3-A4FC-907DE2EDFA73")]
    public interface _CSrch_crit_22d { }

    [ComImport, Guid("6CD1A043-7112-5DC3-A4FC-907DE2EDFA73"), CoClass(typeof(CSrch_crit_22dClass))]
    public interface CSrch_crit_22d : _CSrch_crit_22d { }

    [ComImport, Guid("63B73A74-4D00-532C-8941-66E7DA9CECD6")]
    public interface _CSrch_crit_23d { }

    [ComImport, Guid("63B73A74-4D00-532C-8941-66E7DA9CECD6"), CoClass(typeof(CSrch_crit_23dClass))]
    public interface CSrch_crit_23d : _CSrch_crit_23d { }

    [ComImport, Guid("95FC423E-E0DB-54A5-A41D-5F0D3AC36BFD")]
    public interface _CSrch_crit_24d { }

    [ComImport, Guid("95FC423E-E0DB-54A5-A41D-5F0D3AC36BFD"), CoClass(typeof(CSrch_crit_24dClass))]
    public interface CSrch_crit_24d : _CSrch_crit_24d { }

    [ComImport, Guid("58EB20F0-1390-58D0-99AC-9AA7CCCC9637")]
    public interface _CSrch_crit_26d { }

    [ComImport, Guid("58EB20F0-1390-58D0-99AC-9AA7CCCC9637"), CoClass(typeof(CSrch_crit_26dClass))]
    public interface CSrch_crit_26d : _CSrch_crit_26d { }

    [ComImport, Guid("0EBED805-9D4A-5E05-9AC5-290F9D414552")]
    public interface _CSrch_crit_28d { }

    [ComImport, Guid("0EBED805-9D4A-5E05-9AC5-290F9D414552"), CoClass(typeof(CSrch_crit_28dClass))]
    public interface CSrch_crit_28d : _CSrch_crit_28d { }

    /// <summary>
    /// Here only one interface carries this GUID, as with CSrch_crit_18d, so this follows the
    /// CQueryObject shape rather than the pairs around it.
    /// </summary>
    [ComImport, Guid("716AC993-9FFB-5B2F-9E78-78F955A859CF"), CoClass(typeof(CSrch_crit_29dClass))]
    public interface CSrch_crit_29d : _CSrch_crit_29d { }

    [ComImport, Guid("1B4CA977-FFF0-5446-815D-9C6688FF4645")]
    public interface _CSrch_crit_31d { }

    [ComImport, Guid("1B4CA977-FFF0-5446-815D-9C6688FF4645"), CoClass(typeof(CSrch_crit_31dClass))]
    public interface CSrch_crit_31d : _CSrch_crit_31d { }

    [ComImport, Guid("EB6F7B14-4406-5277-82E6-DCBDCDFDDD5D")]
    public interface _CSrch_crit_32d { }

    [ComImport, Guid("EB6F7B14-4406-5277-82E6-DCBDCDFDDD5D"), CoClass(typeof(CSrch_crit_32dClass))]
    public interface CSrch_crit_32d : _CSrch_crit_32d { }

    [ComImport, Guid("18C8A042-5AFF-540E-B8BD-93FB1CD4C783")]
    public interface _CSrch_crit_4d { }

    [ComImport, Guid("18C8A042-5AFF-540E-B8BD-93FB1CD4C783"), CoClass(typeof(CSrch_crit_4dClass))]
    public interface CSrch_crit_4d : _CSrch_crit_4d { }

    [ComImport, Guid("38AD05A2-6F6B-5062-86AB-6C1769604000")]
    public interface _CSrch_crit_5d { }

    [ComImport, Guid("38AD05A2-6F6B-5062-86AB-6C1769604000"), CoClass(typeof(CSrch_crit_5dClass))]
    public interface CSrch_crit_5d : _CSrch_crit_5d { }

    [ComImport, Guid("2213C478-576C-580D-8A69-296AF3731E6E")]
    public interface _CSrch_crit_6d { }

    [ComImport, Guid("2213C478-576C-580D-8A69-296AF3731E6E"), CoClass(typeof(CSrch_crit_6dClass))]
    public interface CSrch_crit_6d : _CSrch_crit_6d { }

    [ComImport, Guid("C3424B61-77CB-5FBB-94B3-35FD8E54ED00")]
    public interface _CSrch_crit_8d { }

    [ComImport, Guid("C3424B61-77CB-5FBB-94B3-35FD8E54ED00"), CoClass(typeof(CSrch_crit_8dClass))]
    public interface CSrch_crit_8d : _CSrch_crit_8d { }

    /// <summary>
    /// new CStaticQ() creates an Engine.StaticQ, following the CQueryServer rule.
    /// </summary>
    [ComImport, Guid("6FFADE08-7789-5561-9AE0-4700C0B900B3"), CoClass(typeof(Engine.StaticQ))]
    public interface CStaticQ : _CStaticQ { }

    [ComImport, Guid("32D0038D-2C7E-576D-AD57-CDFCC31539FF"), CoClass(typeof(CSummaryFieldClass))]
    public interface CSummaryField : _CSummaryField { }

    [ComImport, Guid("5F1B62CC-3CF4-5988-85B6-836C07257EAE")]
    public interface _CSrch_crit_12d { }

    [ComImport, Guid("5F1B62CC-3CF4-5988-85B6-836C07257EAE"), CoClass(typeof(CSrch_crit_12dClass))]
    public interface CSrch_crit_12d : _CSrch_crit_12d { }

    [ComImport, Guid("89FC9754-AEF2-5AA6-AEB9-AC793132C7FA"), CoClass(typeof(CSrch_crit_18dClass))]
    public interface CSrch_crit_18d : _CSrch_crit_18d { }

    [ComImport, Guid("AF0AA4D0-8FED-5DEB-8418-B5ABDEE2E94C")]
    public interface _CSrch_crit_27d { }

    [ComImport, Guid("AF0AA4D0-8FED-5DEB-8418-B5ABDEE2E94C"), CoClass(typeof(CSrch_crit_27dClass))]
    public interface CSrch_crit_27d : _CSrch_crit_27d { }

    [ComImport, Guid("21958DB7-F206-5F70-A8B9-E0B59673F149")]
    public interface _CSrch_crit_7d { }

    [ComImport, Guid("21958DB7-F206-5F70-A8B9-E0B59673F149"), CoClass(typeof(CSrch_crit_7dClass))]
    public interface CSrch_crit_7d : _CSrch_crit_7d { }

    [ComImport, Guid("45070479-0BB1-55DD-B4DB-CA4E1908A79D"), CoClass(typeof(IBBQueryFieldClass))]
    public interface IBBQueryField : _IBBQueryField { }

    [ComImport, Guid("B160153F-3321-5A1E-9153-ED4A61369165"), CoClass(typeof(IBBPropEnumeratorClass))]
    public interface IBBPropEnumerator : _IBBPropEnumerator { }

    /// <summary>
    /// CQueryHeader inherits both _CQueryHeader and IBBQueryHeader, so a class implementing it also
    /// implements both bases, and the properties below are declared on CQueryHeader itself.
    /// </summary>
    [ComImport, Guid("CDDDDCD2-09A2-5F62-89BF-4458DC658C07"), CoClass(typeof(Engine.QueryHeader))]
    public interface CQueryHeader : _CQueryHeader, Eltelix.PIA.RE7.BBInterfaces.IBBQueryHeader
    {
        // The header properties the callers use (also in the orphan CQueryHeader___v0).
        Eltelix.PIA.RE7.BBInterfaces.bbQueryTypes QueryType { get; set; }
        /// <summary>
        /// QueryFormat takes EQFormats while QueryType takes the bbQueryTypes of BBInterfaces, so
        /// values of the two do not convert into each other without a cast.
        /// </summary>
        EQFormats QueryFormat { get; set; }
        int SelectFromQueryID { get; set; }
        bool SuppressDups { get; set; }
        /// <summary>
        /// SoftCreditTo and the two distribution properties are separate members; the two
        /// distributions share one enum type, so the compiler will not catch a value meant for one
        /// being assigned to the other.
        /// </summary>
        SoftCreditOptions SoftCreditTo { get; set; }
        SoftCreditDistributions SoftCreditRecipientDistribution { get; set; }
        SoftCreditDistributions SoftCreditBothDistribution { get; set; }
    }

    /// <summary>
    /// new CQueryLookup() yields an Engine.QueryLookup by the same rule as CQueryServer.
    /// </summary>
    [ComImport, Guid("A0F3097B-7D3D-5555-8A04-309228FFC93C"), CoClass(typeof(Engine.QueryLookup))]
    public interface CQueryLookup : _CQueryLookup { }

    [ComImport, Guid("30B863B0-8438-57B3-9CEF-5DAD45839F4C")]
    public interface _cAddressAttributes { }

    [ComImport, Guid("30B863B0-8438-57B3-9CEF-5DAD45839F4C"), CoClass(typeof(cAddressAttributesClass))]
    public interface cAddressAttributes : _cAddressAttributes { }

    [ComImport, Guid("7E1EEA8C-1BE5-5840-BA4A-75337E9D0BB5")]
    public interface _cAskView { }

    [ComImport, Guid("7E1EEA8C-1BE5-5840-BA4A-75337E9D0BB5"), CoClass(typeof(cAskViewClass))]
    public interface cAskView : _cAskView { }

    [ComImport, Guid("BF7D7290-3520-5088-A157-4E198D3870B4")]
    public interface _cQList { }

    [ComImport, Guid("BF7D7290-3520-5088-A157-4E198D3870B4"), CoClass(typeof(cQListClass))]
    public interface cQList : _cQList { }

    [ComImport, Guid("8CD6C32A-C585-59BC-BB47-114680C8F631"), CoClass(typeof(CSummaryManagerClass))]
    public interface CSummaryManager : _CSummaryManager { }

    [ComImport, Guid("485CEBAC-F45B-57FA-99A8-1B3E0EB5B308")]
    public interface _CUISearch { }

    [ComImport, Guid("485CEBAC-F45B-57FA-99A8-1B3E0EB5B308"), CoClass(typeof(CUISearchClass))]
    public interface CUISearch : _CUISearch { }

    [ComImport, Guid("B7CE7F49-F9F7-5082-87B0-9060E08FF0C9"), CoClass(typeof(CUserQueryClass))]
    public interface CUserQuery : _CUserQuery { }

    [ComImport, Guid("7F5E2B02-6413-5AC1-858F-1F07B3B0EACD")]
    public interface _CSrch_Crit_11d { }

    [ComImport, Guid("7F5E2B02-6413-5AC1-858F-1F07B3B0EACD"), CoClass(typeof(CSrch_Crit_11dClass))]
    public interface CSrch_Crit_11d : _CSrch_Crit_11d { }

    [ComImport, Guid("DD71F4CF-8577-5992-A28E-10A15CE24F1A")]
    public interface _CSrch_Crit_35d { }

    [ComImport, Guid("DD71F4CF-8577-5992-A28E-10A15CE24F1A"), CoClass(typeof(CSrch_Crit_35dClass))]
    public interface CSrch_Crit_35d : _CSrch_Crit_35d { }

    /// <summary>
    /// ComVisible(false) keeps this empty interface out of COM type-library export and
    /// registration, so only managed code sees it.
    /// </summary>
    [ComVisible(false)]
    public interface __CStaticQ_Event { }
}

namespace Eltelix.PIA.RE7.REQUEX
{
    // Enums that 016's members name and its files lack; no member is named anywhere.
    public enum bbQueryUniqueFields { }

    // The aggregate a select field outputs (001, 014 GiftRequest).
    public enum bbqAGGREGATES
    {
        /// <summary>
        /// default(bbqAGGREGATES) is 0, which is GRP_NONE.
        /// </summary>
        GRP_NONE = 0,
        GRP_SUM = 1,
        /// <summary>
        /// bbqSUM repeats GRP_SUM's value 1: the two compare equal, and Enum.ToString or
        /// Enum.GetName on 1 may give either name, so a check on the name string is not dependable
        /// for this value.
        /// </summary>
        bbqSUM = 1,
    }
    /// <summary>
    /// These two enums have no members, so any value is an unnamed integer that prints as its
    /// number, e.g. (bbQuerySetFieldTypes)3 gives "3", and the default is 0.
    /// </summary>
    public enum bbQuerySetFieldTypes { }
    public enum eQueryFieldsSpecial { }
}

namespace Eltelix.PIA.RE7.REQUEX
{
    // The cleanup part of the event provider that its file calls (C# cannot call Finalize by name).
    internal sealed partial class __CStaticQ_EventProvider
    {
        /// <summary>
        /// Unadvises every sink and releases the connection point's COM object under a lock on this
        /// provider; m_ConnectionPoint is set to null at the end, so a later call returns at the
        /// first check and does nothing.
        /// </summary>
        private void ReleaseSinks()
        {
            // Enter is outside the try so that, if it throws, the finally does not call Exit on a
            // lock this thread never took.
            System.Threading.Monitor.Enter(this);
            try
            {
                // A null connection point means there is nothing to release; the return still
                // passes through finally, so the lock is let go.
                if (m_ConnectionPoint == null) return;
                // Each sink is unadvised with its own cookie, and this has to happen before the
                // connection point is released below, since Unadvise is called through it.
                foreach (__CStaticQ_SinkHelper sink in m_aEventSinkHelpers)
                    m_ConnectionPoint.Unadvise(sink.m_dwCookie);
                // The sink list is dropped only after every Unadvise returned; if one throws, the
                // list and the connection point stay as they were, apart from the sinks already
                // unadvised.
                m_aEventSinkHelpers = null;
                // ReleaseComObject decrements the runtime callable wrapper's count; nulling the
                // field next keeps a later call from releasing the same wrapper again.
                Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
            }
            finally { System.Threading.Monitor.Exit(this); }
        }

        /// <summary>
        /// The finalizer runs ReleaseSinks on the finalizer thread when the provider is collected,
        /// so sinks are unadvised even if no caller did it; after an earlier release it stops at
        /// the null check.
        /// </summary>
        ~__CStaticQ_EventProvider() { ReleaseSinks(); }
    }
}

namespace Eltelix.PIA.RE7.REQUEX
{
    // Query field ids the callers pass by name (001): each value is a field id of the query engine's
    // catalog (stubs/Eltelix.PIA.RE7.REQUEX/Fields.cs), the same numbers as 001's own field enums where
    // those name the same field.
    public enum RE7_DBFields
    {
        /// <summary>
        /// Declaration order is not numeric order (QUERYTYPE is 191, QUERYFORMAT 190), and
        /// USERCREATED at 1693 lies far outside the 164–192 range of the others, so the values are
        /// not a contiguous block.
        /// </summary>
        BBKEY = 164, QUERYNAME = 166, QUERYDESC = 167, QUERYTYPE = 191, QUERYFORMAT = 190,
        USERCREATED = 1693, DATEADDED = 169, RECORDCOUNT = 171, TABLEUSED = 192,
    }

    public enum REGIK
    {
        /// <summary>
        /// Values are not in declaration order: ptEndDate (950) and ptEndTime (951) sit below
        /// ptStartDate (958) and ptStartTime (959), and ptCapacity is 946; casting a member to int
        /// gives the id as written.
        /// </summary>
        ptID = 954, ptName = 956, ptStartDate = 958, ptEndDate = 950, ptStartTime = 959, ptEndTime = 951,
        ptCapacity = 946, ptHidden = 1038, ptUser1 = 1039, ptEstimatedAttendance = 1040, ptEstimatedRegistrants = 1041,
        /// <summary>
        /// The two campaign members use six-digit ids, well above the 946–1041 range of the rest.
        /// </summary>
        ptCAMPAIGN_ID = 103629, ptCAMPAIGN_DESCRIPTION = 104041,
    }

    public enum bbREFieldID
    {
        /// <summary>
        /// A single-member enum: 2397 is the only named value, and the default 0 names no member.
        /// </summary>
        bbRefConFeatureSecurity = 2397,
    }

    public enum bbSortDirection
    {
        /// <summary>
        /// Ascending is 1 and descending 2, the same numbers eSortOrder uses below, so
        /// (eSortOrder)(int)OpDescending is eSortOrderDesc; 0, the default, names no direction in
        /// either enum.
        /// </summary>
        OpAscending = 1,
        OpDescending = 2,
    }

    public enum eSortOrder
    {
        eSortOrderAsc = 1,
        eSortOrderDesc = 2,
    }

    // A query preference 001 sets (passed where PreferenceConst is taken), numbered on after PreferenceConst's.
    public enum bbPreference
    {
        /// <summary>
        /// As its own enum, this member needs an explicit cast to PreferenceConst or int where that
        /// type is taken; the number stays 95 through the cast.
        /// </summary>
        bbPrefWANT_XTRA_FIELDS = 95,
    }

    public enum ESQLFields
    {
        /// <summary>
        /// Members run from 920001 to 920041 in declaration order, one apart with no gaps or
        /// repeats, so each value converts back to exactly one name.
        /// </summary>
        cf_ATTACHMENTID = 920001,
        cf_AUTHOR = 920002,
        cf_CONSTITID = 920003,
        cf_CONSTIT_ATTRIBUTEID = 920004,
        cf_DATE = 920005,
        cf_DATEEXPIRE = 920006,
        cf_DATESTART = 920007,
        cf_DESCRIPTION = 920008,
        cf_LEGACYID = 920009,
        cf_NAME = 920010,
        cf_NOTEPAD = 920011,
        cf_SECURITYGROUPSID = 920012,
        cf_TABLEENTRIESID = 920013,
        cf_TITLE = 920014,
        cf_TYPE = 920015,
        cf_TYPEOFDATA = 920016,
        cf_VALUE = 920017,
        cx_ADDRESSEE = 920018,
        cx_CONSTITFNAME = 920019,
        cx_CONSTITNAME = 920020,
        cx_CRINVIND = 920021,
        cx_PARTNERID = 920022,
        cx_SCHOOLNAME = 920023,
        gi_ENTRYTYPE = 920024,
        gi_FUNDID = 920025,
        gi_IDNAME = 920026,
        pa_FAVORITESONLY_FILTER = 920027,
        pl_ACCOUNT_UI_ADDRESS = 920028,
        pl_ACCOUNT_UI_TYPE = 920029,
        pl_ADDRESS_TYPE = 920030,
        pl_DONOTCONTACT = 920031,
        pl_IS_EMAIL_ADDRESS = 920032,
        pl_NUMBERNOEMAILS = 920033,
        pl_PHONE = 920034,
        q_CDINVRELTYPE = 920035,
        q_CRINVCONSTITID = 920036,
        q_CXBBTYPE = 920037,
        q_CXEDUCATIONID = 920038,
        q_CXINVCONSTITID = 920039,
        q_CXINVRELTYPE = 920040,
        q_CXSCHOOLTYPE = 920041,
    }

    // Core individual fields (001 RP): the catalog's ids where the field is the same, else ids of their own.
    public enum CoreINDFields
    {
        /// <summary>
        /// The own ids run from 930001 to 930014 in declaration order; catalog ids such as
        /// bbCoreIndLastName 422 are the numbers bbREField uses for the same field, so
        /// (bbREField)(int)CoreINDFields.bbCoreIndLastName is bbREFldConsLastName.
        /// </summary>
        bbCoreConsOrgName = 930001,
        /// <summary>
        /// bbCoreDOB uses catalog id 752, while bbREField's birth date has its own id 931028, so
        /// the two birth-date members do not convert into each other.
        /// </summary>
        bbCoreDOB = 752,
        bbCoreDOBAge = 930002,
        bbCoreIndAffAffix1JntTitle = 930003,
        bbCoreIndAffMarried2Last = 930004,
        bbCoreIndBlock = 482,
        bbCoreIndBuilderID = 930005,
        bbCoreIndCity = 486,
        bbCoreIndDeceased = 1527,
        bbCoreIndDegreeYear = 930006,
        bbCoreIndFirstName = 424,
        bbCoreIndInactive = 930007,
        bbCoreIndLastName = 422,
        bbCoreIndMiddleName = 423,
        bbCoreIndNickname = 370,
        bbCoreIndRecGUID = 930008,
        bbCoreIndSpouseFirstName = 930009,
        bbCoreIndSpouseLastName = 930010,
        bbCoreIndSpouseOrgName1 = 930011,
        bbCoreIndSpousePrevLastName1 = 930012,
        bbCoreIndSpouseSalutation = 930013,
        bbCoreIndState = 791,
        bbCoreIndStateDescription = 930014,
        bbCoreIndTitle = 884,
        bbCoreIndZipPost = 484,
    }

    // Constituent and spouse fields (001 RP): the catalog's ids where the field is the same, else ids of their own.
    public enum bbREField
    {
        /// <summary>
        /// Own ids cover 931001 to 931028 with no repeats, but not all of them follow declaration
        /// order.
        /// </summary>
        bbREFldBusinessAddressBlock = 931001,
        bbREFldBusinessAddressType = 931002,
        bbREFldBusinessCity = 931003,
        bbREFldBusinessCountry = 931004,
        bbREFldBusinessName = 931005,
        bbREFldBusinessState = 931006,
        bbREFldBusinessZip = 931007,
        bbREFldConsAddressBlock = 482,
        bbREFldConsAddressType = 698,
        bbREFldConsAge = 931008,
        /// <summary>
        /// 931028, the highest own id, is out of sequence here: the next own id, on
        /// bbREFldConsGender, resumes at 931009.
        /// </summary>
        bbREFldConsBirthDate = 931028,
        bbREFldConsCity = 486,
        bbREFldConsConstituentID = 425,
        bbREFldConsCountry = 13529,
        bbREFldConsDeceased = 1527,
        bbREFldConsDeceasedDate = 734,
        bbREFldConsDisplayName = 597,
        bbREFldConsFirstName = 424,
        bbREFldConsGender = 931009,
        bbREFldConsInactive = 931010,
        bbREFldConsLastName = 422,
        bbREFldConsMiddleName = 423,
        bbREFldConsNickName = 370,
        bbREFldConsRecordID = 349,
        bbREFldConsState = 791,
        bbREFldConsSuffix1 = 886,
        bbREFldConsSuffix2 = 931011,
        bbREFldConsTitle1 = 884,
        bbREFldConsTitle2 = 931012,
        bbREFldConsZip = 484,
        /// <summary>
        /// Every spouse field uses an own id, 931013 to 931027 in declaration order, unlike the
        /// constituent fields above, many of which share catalog ids.
        /// </summary>
        bbREFldSpouseBirthDate = 931013,
        bbREFldSpouseConsRecordID = 931014,
        bbREFldSpouseDeceased = 931015,
        bbREFldSpouseDeceasedDate = 931016,
        bbREFldSpouseFirstName = 931017,
        bbREFldSpouseInactive = 931018,
        bbREFldSpouseIsAConstituent = 931019,
        bbREFldSpouseLastName = 931020,
        bbREFldSpouseMiddle = 931021,
        bbREFldSpouseNickName = 931022,
        bbREFldSpouseSex = 931023,
        bbREFldSpouseSuffix1 = 931024,
        bbREFldSpouseSuffix2 = 931025,
        bbREFldSpouseTitle = 931026,
        bbREFldSpouseTitle2 = 931027,
    }

    // Event price fields (001 Events): 001's EventQueryFields numbers.
    public enum REGIKHIDDEN
    {
        /// <summary>
        /// The four ids are 1811 to 1814, but 1811 (ptTABLEENTRY_LONGDESCRIPTION) is declared last.
        /// </summary>
        ptEVENTPRICE_PRICE = 1812,
        ptEVENTPRICE_RECEIPTPRICE = 1813,
        ptEventPrice_Comment = 1814,
        ptTABLEENTRY_LONGDESCRIPTION = 1811,
    }
}
