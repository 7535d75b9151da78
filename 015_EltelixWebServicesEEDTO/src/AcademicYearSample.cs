/*
 * Builds sample AcademicYear objects for one or two schools, with their sessions and terms. Each
 * static getter makes a new object on every access, so callers can change a result without
 * affecting later reads. The school ID and name are copied from SchoolSample. AcademicYearList
 * gathers the three year samples into one collection.
 */
namespace Eltelix.WebServices.EE.DTO
{
	using System;
	using System.Collections.Generic;
	using Newtonsoft.Json;
	using Eltelix.WebServices.ServiceComponents.DTO;

	/// <summary>
	/// Sample class for AcademicYear.
	/// </summary>
	public class AcademicYearSample
	{


		#region Samples
		/// <summary>
		/// Sample for the 2011-2012 year. Its only session is the only one here that sets
		/// TrackScheduleChanges and BeginningTrackDate; the other years leave both unset.
		/// </summary>
		public static AcademicYear AYUpper2011
		{
			get
			{
				AcademicYear Result = new AcademicYear();
				Result.EA7AcademicYearID = 50;
				Result.Description = @"Academic Year 2011-2012";
				Result.EndDate = new DateTime(2012, 8, 28);
				Result.SchoolID = SchoolSample.SchoolUpper.SchoolID;
				Result.SchoolName = SchoolSample.SchoolUpper.Name;
				Result.ShortDesc = @"2011-2012";
				Result.StartDate = new DateTime(2011, 8, 31);
				Result.Sessions = new List<Session> 
				{
					new Session { 
						EA7SessionID = 54,
						Name = "Regular",
						TrackScheduleChanges = true,
						BeginningTrackDate = new DateTime(2012,8,31),
						Terms = new List<Term> {
							new Term { EA7TermID = 107, Name = "Fall", },
							new Term { EA7TermID = 108, Name = "Spring", },
						},
					},
				};
				return Result;
			}
		}


		/// <summary>
		/// AYMiddle2012 and AYUpper2012 share academic year ID 55 and the same dates. They differ
		/// only in school and in their session and term IDs (59 with 117 and 119, against 58 with
		/// 115 and 116).
		/// </summary>
		public static AcademicYear AYMiddle2012
		{
			get
			{
				AcademicYear Result = new AcademicYear();
				Result.EA7AcademicYearID = 55;
				Result.Description = @"Academic Year 2012-2013";
				Result.EndDate = new DateTime(2013, 8, 31);
				Result.SchoolID = SchoolSample.SchoolMiddle.SchoolID;
				Result.SchoolName = SchoolSample.SchoolMiddle.Name;
				Result.ShortDesc = @"2012-2013";
				Result.StartDate = new DateTime(2012, 9, 1);
				Result.Sessions = new List<Session> 
				{
					new Session { 
						EA7SessionID = 59,
						Name = "Regular",
						Terms = new List<Term> {
							new Term { EA7TermID = 117, Name = "Fall", },
							new Term { EA7TermID = 119, Name = "Spring", },
						},
					},
				};
				return Result;
			}
		}


		public static AcademicYear AYUpper2012
		{
			get
			{
				AcademicYear Result = new AcademicYear();
				Result.EA7AcademicYearID = 55;
				Result.Description = @"Academic Year 2012-2013";
				Result.EndDate = new DateTime(2013, 8, 31);
				Result.SchoolID = SchoolSample.SchoolUpper.SchoolID;
				Result.SchoolName = SchoolSample.SchoolUpper.Name;
				Result.ShortDesc = @"2012-2013";
				Result.StartDate = new DateTime(2012, 9, 1);
				Result.Sessions = new List<Session> 
				{
					new Session { 
						EA7SessionID = 58,
						Name = "Regular",
						Terms = new List<Term> {
							new Term { EA7TermID = 115, Name = "Fall", },
							new Term { EA7TermID = 116, Name = "Spring", },
						},
					},
				};
				return Result;
			}
		}


		/// <summary>
		/// Calls each getter once, so the list holds three freshly built years in the order 2011
		/// upper, 2012 middle, 2012 upper.
		/// </summary>
		public static AcademicYearList AcademicYearList 
		{
			get
			{
				return new AcademicYearList
				{
					Items = new List<AcademicYear> 
					{
						AYUpper2011,
						AYMiddle2012,
						AYUpper2012,
					}
				};
			}
		}
		#endregion Samples
	}
}
