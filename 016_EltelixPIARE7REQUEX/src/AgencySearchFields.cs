/*
 * Numbers the nine agency-search fields 1 through 9 as int constants under a fixed COM GUID;
 * because 0 names no field, a default value matches none of them.
 */
using Eltelix.PIA.RE7.BBInterfaces;
using System;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX;

[Guid("5858DBB5-4B9B-11D4-80B5-00B0D0119B1C")]
public enum AgencySearchFields : int
{
	AgencySearch_BankName = 1,
	AgencySearch_BranchName = 2,
	AgencySearch_SortCode = 3,
	AgencySearch_City = 4,
	AgencySearch_state = 5,
	AgencySearch_zip = 6,
	AgencySearch_county = 7,
	AgencySearch_DisplayInactive = 8,
	AgencySearch_UseExactMatch = 9
}
