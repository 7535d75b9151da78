/*
 * Numbers ten batch-search fields 1 to 10 as int constants with a fixed COM GUID, so the default
 * value 0 matches no named field.
 */
using Eltelix.PIA.RE7.BBInterfaces;
using System;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX;

[Guid("5858DBB2-4B9B-11D4-80B5-00B0D0119B1C")]
public enum BatchSearchFields : int
{
	BatchSearch_Number = 1,
	BatchSearch_Description = 2,
	BatchSearch_Type = 3,
	BatchSearch_DateAdded = 4,
	BatchSearch_AddedBy = 5,
	BatchSearch_DateCommitted = 6,
	BatchSearch_BankDeposit = 7,
	BatchSearch_OnlyOpen = 8,
	BatchSearch_Recurring = 9,
	BatchSearch_UseExactMatch = 10
}
