/*
 * Gives the nineteen action-search fields fixed int values from 1 to 19, with no member at 0, and
 * attaches a fixed COM GUID so interop code sees the enum under that identity.
 */
using Eltelix.PIA.RE7.BBInterfaces;
using System;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX;

[Guid("5858DBAF-4B9B-11D4-80B5-00B0D0119B1C")]
public enum ActionSearchFields : int
{
	ActionSearch_KeyName = 1,
	ActionSearch_ID = 2,
	ActionSearch_FirstName = 3,
	ActionSearch_ConstitID = 4,
	ActionSearch_EventName = 5,
	ActionSearch_EventID = 6,
	ActionSearch_ActionDate = 7,
	ActionSearch_Category = 8,
	ActionSearch_type = 9,
	ActionSearch_status = 10,
	ActionSearch_AssignedTo = 11,
	ActionSearch_CheckSpouse = 12,
	ActionSearch_CheckContact = 13,
	ActionSearch_CheckAliases = 14,
	ActionSearch_UseExactMatch = 15,
	ActionSearch_CheckNickname = 16,
	ActionSearch_AppealID = 17,
	ActionSearch_AppealDesc = 18,
	ActionSearch_ActionFor = 19
}
