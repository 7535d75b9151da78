/*
 * Assigns the seven appeal-search fields int values 1 through 7 under a fixed COM GUID; as in the
 * other search enums, 0 names no member.
 */
using Eltelix.PIA.RE7.BBInterfaces;
using System;
using System.Runtime.InteropServices;

namespace Eltelix.PIA.RE7.REQUEX;

[Guid("5858DB9C-4B9B-11D4-80B5-00B0D0119B1C")]
public enum AppealSearchFields : int
{
	AppealSearch_AppealID = 1,
	AppealSearch_AppealDesc = 2,
	AppealSearch_DisplayInactive = 3,
	AppealSearch_DisplayDateRange = 4,
	AppealSearch_DateRange = 5,
	AppealSearch_UseExactMatch = 6,
	AppealSearch_AppealCategory = 7
}
