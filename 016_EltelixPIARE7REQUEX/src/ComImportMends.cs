// Mends for 016: explicit members that its ComImport classes need so that they implement the
// interfaces as the stand-in BBInterfaces and the coclass interfaces declare them (properties where
// the class files hold get_X methods). Runtime-implemented like the rest of each class.
using System.Runtime.CompilerServices;
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX
{
    public partial class CAddressDataObjectClass
    {
        /// <summary>
        /// Explicit implementation, so this getter is reached only through a reference typed as
        /// IBBDataObject, not through a CAddressDataObjectClass variable without a cast. It is
        /// extern with InternalCall, so it has no managed body and its value comes entirely from
        /// the runtime call.
        /// </summary>
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Only a getter is declared, so assigning Dirty through an IBBDataObject reference fails
        /// to compile.
        /// </summary>
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Tag is the only member in this block with both accessors, so it can be read and written
        /// through IBBDataObject. Each accessor is its own extern call, and nothing here keeps a
        /// managed copy of the value between a set and a later get.
        /// </summary>
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// IBBDataObject and IBBMetaField both declare a Count property, and a class can hold only
        /// one public member of that name, so each interface gets its own explicit getter. A call
        /// through an IBBMetaField reference reaches this one and not the IBBDataObject getter
        /// above, and nothing in these declarations ties the two results together.
        /// </summary>
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CFilterFieldClass
    {
        /// <summary>
        /// Both parenthesis flags belong to the CFilterField interface and can be read and written
        /// only through a reference of that type. They are independent properties, so setting one
        /// does not touch the other in this declaration.
        /// </summary>
        extern bool CFilterField.AddExtraParenL2 { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern bool CFilterField.AddExtraParenR2 { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
    }

    public partial class CQueryCategoryClass
    {
        /// <summary>
        /// This class repeats the explicit IBBDataObject block. A caller holding a
        /// CQueryCategoryClass must cast to IBBDataObject before reading Count, Dirty, Initialized,
        /// MetaField or Tag.
        /// </summary>
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// This getter is separate from IBBDataObject.Count above. Which of the two a call reaches
        /// depends only on the static type of the reference used.
        /// </summary>
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CQueryHeaderClass
    {
        /// <summary>
        /// The four boolean flags at the top are implemented for IBBQueryHeader, and the rest of
        /// this block belongs to CQueryHeader. Each member is bound to the interface named in its
        /// declaration, so a caller casts to that interface to reach it.
        /// </summary>
        extern bool IBBQueryHeader.DeceasedConstituents { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern bool IBBQueryHeader.FromQueue { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern bool IBBQueryHeader.InactiveConstituents { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern bool IBBQueryHeader.NovalidAddr { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// Enum-typed properties accept any value of the enum's underlying type, because C# lets a
        /// cast such as (EQFormats)99 compile even when no named member has that value. Nothing in
        /// this declaration checks the value before it is passed on.
        /// </summary>
        extern EQFormats CQueryHeader.QueryFormat { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern bbQueryTypes CQueryHeader.QueryType { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// SelectFromQueryID is a plain int with both accessors. The declaration sets no range on
        /// it, so zero and negative numbers pass through unchanged.
        /// </summary>
        extern int CQueryHeader.SelectFromQueryID { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// The two distribution properties share the SoftCreditDistributions type, but they are
        /// separate members, each with its own getter and setter call.
        /// </summary>
        extern SoftCreditDistributions CQueryHeader.SoftCreditBothDistribution { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern SoftCreditDistributions CQueryHeader.SoftCreditRecipientDistribution { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern SoftCreditOptions CQueryHeader.SoftCreditTo { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern bool CQueryHeader.SuppressDups { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
    }

    public partial class CQueryLookupClass
    {
        /// <summary>
        /// In this group only NoAllowAddnew can be set. The three Selected properties below have
        /// getters only, so through _CQueryLookup they can be read but not assigned.
        /// </summary>
        extern bool _CQueryLookup.NoAllowAddnew { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int _CQueryLookup.SelectedQueryID { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string _CQueryLookup.SelectedQueryName { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bbSearchTypes _CQueryLookup.SelectedSearchType { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CQueryObjectClass
    {
        /// <summary>
        /// Only the two Count getters are declared here for this class, one for each interface.
        /// Each is reached only through a reference of its own interface type.
        /// </summary>
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSelectFieldClass
    {
        /// <summary>
        /// FullFieldname and QueryFieldID are declared for _CSelectField and are read-only.
        /// Aggregate, just below, belongs to CSelectField and has a setter, so a caller needs a
        /// reference of the matching interface for each member.
        /// </summary>
        extern string _CSelectField.FullFieldname { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern int _CSelectField.QueryFieldID { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// bbqAGGREGATES is passed as an enum value. As with the other enum properties here, a cast
        /// to a value outside the named members still compiles.
        /// </summary>
        extern bbqAGGREGATES CSelectField.Aggregate { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
    }

    public partial class CSelectFieldsClass
    {
        /// <summary>
        /// self returns the object as its CSelectFields interface. Because the member is explicit,
        /// a caller reaches it only after casting the class to CSelectFields, and at that point it
        /// already holds that interface.
        /// </summary>
        extern CSelectFields CSelectFields.self { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSqlStmtClass
    {
        /// <summary>
        /// FilterFields, SelectFields and SortFields are get-only. Through _CSqlStmt a caller can
        /// read each collection reference but cannot replace it, so any change has to go through
        /// the returned object.
        /// </summary>
        extern CFilterFields _CSqlStmt.FilterFields { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool _CSqlStmt.IgnoreQueryOrder { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// RECIDFIELDID and SelectFromQID are int properties with both accessors, and nothing in
        /// this declaration restricts their values.
        /// </summary>
        extern int _CSqlStmt.RECIDFIELDID { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern CSelectFields _CSqlStmt.SelectFields { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern int _CSqlStmt.SelectFromQID { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern CSortFields _CSqlStmt.SortFields { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_Crit_11dClass
    {
        /// <summary>
        /// The same six explicit members appear for each class here that implements both
        /// IBBDataObject and IBBMetaField. Each partial class has to state its own interface
        /// implementations, so the block is repeated for each class.
        /// </summary>
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_Crit_33dClass
    {
        /// <summary>
        /// Unlike most classes in this file, the only member added for this class is the
        /// IBBMetaField Count getter.
        /// </summary>
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_Crit_34dClass
    {
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_Crit_35dClass
    {
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_12dClass
    {
        /// <summary>
        /// For this class only the two Count getters are added, one for each interface. The other
        /// IBBDataObject properties do not appear in this block.
        /// </summary>
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_13dClass
    {
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_15dClass
    {
        /// <summary>
        /// Only IBBDataObject.Count is added for this class, reachable through an IBBDataObject
        /// reference.
        /// </summary>
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_16dClass
    {
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_18dClass
    {
        /// <summary>
        /// If a member is added to an interface, each class implementing it needs a matching
        /// member, either here or in another part of the class, or the build fails.
        /// </summary>
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_19dClass
    {
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_22dClass
    {
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_23dClass
    {
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_24dClass
    {
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_26dClass
    {
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_27dClass
    {
        /// <summary>
        /// CSrch_crit_27dClass also exposes public get_Count() and Count() methods on the class
        /// type. C# reserves get_Count for the getter of a property named Count, and a Count method
        /// already takes the name, so a public Count property could not sit beside them. The
        /// explicit IBBDataObject.Count getter avoids both clashes and is a member separate from
        /// either method.
        /// </summary>
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Dirty, Initialized and MetaField pair with this class's public get_Dirty,
        /// get_Initialized and get_MetaField methods. These explicit getters are distinct members,
        /// each its own InternalCall, and do not call those methods.
        /// </summary>
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Tag pairs with the public get_Tag and set_Tag methods. These accessors are separate
        /// members, so a string assigned through IBBDataObject goes through this setter rather than
        /// set_Tag.
        /// </summary>
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        /// <summary>
        /// With this getter the class has four distinct counting members: IBBDataObject.Count,
        /// IBBMetaField.Count and the public get_Count() and Count() methods. Which one runs
        /// depends only on the static type of the reference used.
        /// </summary>
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_28dClass
    {
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_29dClass
    {
        /// <summary>
        /// Every accessor in these blocks carries its own MethodImpl attribute, because the
        /// attribute applies to each accessor separately and not to the whole property. Leaving it
        /// off one accessor would leave that extern accessor without the InternalCall marking the
        /// others have.
        /// </summary>
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_31dClass
    {
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_32dClass
    {
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_4dClass
    {
        /// <summary>
        /// This is the same explicit block for CSrch_crit_4dClass. Reading Initialized on a
        /// variable of the class type fails to compile until the variable is cast to IBBDataObject.
        /// </summary>
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_5dClass
    {
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_6dClass
    {
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_7dClass
    {
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CSrch_crit_8dClass
    {
        extern int IBBDataObject.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Dirty { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern bool IBBDataObject.Initialized { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern IBBMetaField IBBDataObject.MetaField { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        extern string IBBDataObject.Tag { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        extern int IBBMetaField.Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    public partial class CStaticQClass
    {
        /// <summary>
        /// qid has a getter only and is reached only through a _CStaticQ reference. Its int value
        /// comes from the runtime call, and nothing in this declaration checks it.
        /// </summary>
        extern int _CStaticQ.qid { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

}
