/*
 * Builds sample attendance collections for class meetings and for whole days, using records taken
 * from AttendanceCodeSample and PersonSample. The three by-class samples use the same three
 * students, meeting 25434 and date 2012-08-05. Side by side, they show how the records look in a
 * POST request, in the POST response and in a GET response. As with the other samples, every
 * getter builds new objects on each access.
 */
namespace Eltelix.WebServices.EE.DTO
{
	using System;
	using System.Collections.Generic;

	/// <summary>
	/// Sample class for Attendance.
	/// </summary>
	public class AttendanceSample
	{
		#region Samples
		/// <summary>
		/// In the request, NewRecord1 carries ID 1654, a code and a display name. NewRecord2 has no
		/// EA7AttendanceByClassID. ExistingRecord1 has ID 1658 but no attendance code ID.
		/// </summary>
		public static AttendanceByClassList AttendanceByClassPostRequestList
		{
			get
			{
				AttendanceByClass NewRecord1 = new AttendanceByClass()
				{
					EA7AttendanceByClassID = 1654,
					EA7AttendanceCodeID = AttendanceCodeSample.Code1.EA7AttendanceCodeID,
					EA7RecordID = PersonSample.Student1.EA7RecordID,
					AttendanceCode = AttendanceCodeSample.Code1.ShortDescription,
					AttendanceDate = new DateTime(2012, 8, 5),
					EA7ClassTermMeetingID = 25434,
					NameForDisplay = PersonSample.Student1.NameForDisplay
				};
				AttendanceByClass NewRecord2 = new AttendanceByClass()
				{
					EA7AttendanceCodeID = AttendanceCodeSample.Code4.EA7AttendanceCodeID,
					EA7RecordID = PersonSample.Student2.EA7RecordID,
					AttendanceDate = new DateTime(2012, 8, 5),
					EA7ClassTermMeetingID = 25434
				};
				AttendanceByClass ExistingRecord1 = new AttendanceByClass()
				{
					EA7AttendanceByClassID = 1658,
					EA7RecordID = PersonSample.Student3.EA7RecordID,
					AttendanceDate = new DateTime(2012, 8, 5),
					EA7ClassTermMeetingID = 25434
				};
				return new AttendanceByClassList
				{
					Items = new List<AttendanceByClass>() { NewRecord1, NewRecord2, ExistingRecord1 }
				};
			}
		}


		/// <summary>
		/// In the response, NewRecord2 comes back with ID 1660. ExistingRecord1, which had no code
		/// in the request, comes back without its ID. NewRecord1 matches the request unchanged.
		/// </summary>
		public static AttendanceByClassList AttendanceByClassPostReponseList
		{
			get
			{
				AttendanceByClass NewRecord1 = new AttendanceByClass()
				{
					EA7AttendanceByClassID = 1654,
					EA7AttendanceCodeID = AttendanceCodeSample.Code1.EA7AttendanceCodeID,
					EA7RecordID = PersonSample.Student1.EA7RecordID,
					AttendanceCode = AttendanceCodeSample.Code1.ShortDescription,
					AttendanceDate = new DateTime(2012, 8, 5),
					EA7ClassTermMeetingID = 25434,
					NameForDisplay = PersonSample.Student1.NameForDisplay
				};
				AttendanceByClass NewRecord2 = new AttendanceByClass()
				{
					EA7AttendanceByClassID = 1660,
					EA7AttendanceCodeID = AttendanceCodeSample.Code4.EA7AttendanceCodeID,
					EA7RecordID = PersonSample.Student2.EA7RecordID,
					AttendanceDate = new DateTime(2012, 8, 5),
					EA7ClassTermMeetingID = 25434
				};
				AttendanceByClass ExistingRecord1 = new AttendanceByClass()
				{
					AttendanceDate = new DateTime(2012, 8, 5),
					EA7RecordID = PersonSample.Student3.EA7RecordID,
					EA7ClassTermMeetingID = 25434
				};
				return new AttendanceByClassList
				{
					Items = new List<AttendanceByClass>() { NewRecord1, NewRecord2, ExistingRecord1 }
				};
			}
		}


		/// <summary>
		/// Unlike the POST samples, NewRecord2 here uses Code2 and has a code and a display name.
		/// ExistingRecord1 gains a display name but still has no ID or code.
		/// </summary>
		public static AttendanceByClassList AttendanceByClassGetReponseList
		{
			get
			{
				AttendanceByClass NewRecord1 = new AttendanceByClass()
				{
					EA7AttendanceByClassID = 1654,
					EA7AttendanceCodeID = AttendanceCodeSample.Code1.EA7AttendanceCodeID,
					EA7RecordID = PersonSample.Student1.EA7RecordID,
					AttendanceCode = AttendanceCodeSample.Code1.ShortDescription,
					AttendanceDate = new DateTime(2012, 8, 5),
					EA7ClassTermMeetingID = 25434,
					NameForDisplay = PersonSample.Student1.NameForDisplay
				};
				AttendanceByClass NewRecord2 = new AttendanceByClass()
				{
					EA7AttendanceByClassID = 1654,
					EA7AttendanceCodeID = AttendanceCodeSample.Code2.EA7AttendanceCodeID,
					EA7RecordID = PersonSample.Student2.EA7RecordID,
					AttendanceCode = AttendanceCodeSample.Code2.ShortDescription,
					AttendanceDate = new DateTime(2012, 8, 5),
					EA7ClassTermMeetingID = 25434,
					NameForDisplay = PersonSample.Student2.NameForDisplay
				};
				AttendanceByClass ExistingRecord1 = new AttendanceByClass()
				{
					AttendanceDate = new DateTime(2012, 8, 5),
					EA7RecordID = PersonSample.Student3.EA7RecordID,
					EA7ClassTermMeetingID = 25434,
					NameForDisplay = PersonSample.Student3.NameForDisplay
				};
				return new AttendanceByClassList
				{
					Items = new List<AttendanceByClass>() { NewRecord1, NewRecord2, ExistingRecord1 }
				};
			}
		}


		/// <summary>
		/// Three day-level records for 2012-09-01, one for each sample student. All three use Code1
		/// and have consecutive IDs from 138 to 140. EA7StudentID is left unset on each record, as
		/// in the by-class samples.
		/// </summary>
		public static AttendanceByDayList AttendanceByDayList
		{
			get
			{
				AttendanceByDay Record1 = new AttendanceByDay()
				{
					AttendanceCode = AttendanceCodeSample.Code1.ShortDescription,
					AttendanceDate = new DateTime(2012, 9, 1),
					EA7AttendanceByDayID = 138,
					EA7AttendanceCodeID = AttendanceCodeSample.Code1.EA7AttendanceCodeID,
					EA7RecordID = PersonSample.Student1.EA7RecordID,
					NameForDisplay = PersonSample.Student1.NameForDisplay
				};
				AttendanceByDay Record2 = new AttendanceByDay()
				{
					AttendanceCode = AttendanceCodeSample.Code1.ShortDescription,
					AttendanceDate = new DateTime(2012, 9, 1),
					EA7AttendanceByDayID = 139,
					EA7AttendanceCodeID = AttendanceCodeSample.Code1.EA7AttendanceCodeID,
					EA7RecordID = PersonSample.Student2.EA7RecordID,
					NameForDisplay = PersonSample.Student2.NameForDisplay
				};
				AttendanceByDay Record3 = new AttendanceByDay()
				{
					AttendanceCode = AttendanceCodeSample.Code1.ShortDescription,
					AttendanceDate = new DateTime(2012, 9, 1),
					EA7AttendanceByDayID = 140,
					EA7AttendanceCodeID = AttendanceCodeSample.Code1.EA7AttendanceCodeID,
					EA7RecordID = PersonSample.Student3.EA7RecordID,
					NameForDisplay = PersonSample.Student3.NameForDisplay
				};
				return new AttendanceByDayList
				{
					Items = new List<AttendanceByDay>() { Record1, Record2, Record3 }
				};
			}
		}
		#endregion Samples
	}
}
