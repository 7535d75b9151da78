/*
 * Gives .NET callers a typed COM dual interface to a user query object that takes a session
 * context through Init and opens, runs, prints or clones queries by ID, or starts one with
 * NewQuery. NonModal is a property split into get_/set_ methods sharing DispId 1745027091.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security.Permissions;

namespace Eltelix.PIA.RE7.REQUEX
{
    [ComImport, Guid("5858DB61-4B9B-11D4-80B5-00B0D0119B1C"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface _CUserQuery
    {
        [DispId(1745027091)]
        void set_NonModal([In, Out] ref bool p0);
        [DispId(1745027091)]
        bool get_NonModal();

        // Methods
        [DispId(1610809377)]
        void SetAllowAggregateProps();
        [DispId(1610809381)]
        void Init([In, Out, MarshalAs(UnmanagedType.Interface)] ref Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext qsc);
        /// <summary>
        /// QFormat and UsedAs default to bbSQL_QFORMATDYNAMIC and bbSQL_QUSEDASQUERY; MergeQid1 and
        /// MergeQid2 are optional and lMergeOp defaults to 0.
        /// </summary>
        [DispId(1610809382)]
        void NewQuery([In] Eltelix.PIA.RE7.BBInterfaces.bbQueryTypes QueryType, [In, Optional, DefaultParameterValue(EQFormats.bbSQL_QFORMATDYNAMIC)] EQFormats QFormat, [In, Optional, DefaultParameterValue(EQUsedAs.bbSQL_QUSEDASQUERY)] EQUsedAs UsedAs, [In, Optional] int MergeQid1, [In, Optional] int MergeQid2, [In] EMergeOperator lMergeOp = 0);
        [DispId(1610809389)]
        void OpenQuery([In] int lqueryid);
        [DispId(1610809390)]
        void RunQuery([In] int lqueryid);
        [DispId(1610809445)]
        void CloseDown();
        [DispId(1610809453)]
        void PrintQuery([In] int lqueryid);
        [DispId(1610809459)]
        void HandleClose([In] bool bFromCancel);
        /// <summary>
        /// FindClickGrid and FindClick share one signature with every argument by reference, so the
        /// COM side can change the caller's search values.
        /// </summary>
        [DispId(1610809478)]
        void FindClickGrid([In, Out] ref short i, [In, Out] ref int qfield, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string findwhat, [In, Out] ref short match, [In, Out] ref bool matchcase);
        [DispId(1610809481)]
        void FindClick([In, Out] ref short i, [In, Out] ref int qfield, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string findwhat, [In, Out] ref short match, [In, Out] ref bool matchcase);
        [DispId(1610809491)]
        void CloneQuery([In] int lqueryid);
    }
}
