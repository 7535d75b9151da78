using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using Eltelix.WebServices.EE.Adapter.Requests;
using DTO = Eltelix.WebServices.EE.DTO;
using PIATypes = Eltelix.PIA.FE7.BBAFNAPI7;
using Eltelix.WebServices.ServiceComponents.DTO;
using static Eltelix.WebServices.EE.Adapter.EEContext;

namespace Eltelix.WebServices.EE.Adapter.Custom
{
	/// <summary>
	/// Example code on how to extend the API by adding custom methods.
	/// </summary>
    public sealed class CustomFacade
    {
        #region Attendance
        /// <summary>
        /// Gets a list of valid attendance codes and descriptions from the CodeTable
        /// named 'Attendance'.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <returns>A list of attendance code information.</returns>
        public static IList<DTO.AttendanceCode> GetAttendanceCodes(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams)
        {
            // Every facade method follows this pattern: one request object per call, built from a
            // new ContextCredentials. The result is computed before the using block disposes the
            // request, so the caller never gets a value produced after disposal.
            using ( AttendanceRequest request = new AttendanceRequest(new ContextCredentials(token, context, reqParams)) )
                return request.GetAttendanceCodes();
        }

        /// <summary>
        /// Gets the attendance assessments for a class.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="ea7ClassTermID">Class ID (EA7ClassTermID).</param>
        /// <param name="startDate">Start date of query.</param>
        /// <param name="endDate">End date of query.</param>
        /// <returns>List of attendance records by class, one per student that has the class on the schedule.</returns>
        public static IList<DTO.AttendanceByClass> GetAttendanceByClass(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7ClassTermID, DateTime startDate, DateTime endDate)
        {
            // The class, start and end date are passed through unchanged. This method checks
            // neither the order of the dates nor the ID.
            using ( AttendanceRequest request = new AttendanceRequest(new ContextCredentials(token, context, reqParams)) )
                return request.GetAttendanceByClass(ea7ClassTermID, startDate, endDate);
        }

        /// <summary>
        /// Posts attendance by class.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="attendance">List of attendance records to post.</param>
        /// <returns>List of the attendance records that were posted.</returns>
        public static IList<DTO.AttendanceByClass> PostAttendanceByClass(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, DTO.AttendanceByClassList attendance)
        {
            // The posted list is handed over whole. What comes back is the request's list of
            // records it posted, which is not necessarily the full input.
            using ( AttendanceRequest request = new AttendanceRequest(new ContextCredentials(token, context, reqParams)) )
                return request.PostAttendanceByClass(attendance);
        }

        /// <summary>
        /// Gets the attendance for students on a class.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="ea7ClassTermID">Class ID (EA7ClassTermID).</param>
        /// <param name="startDate">Start date of query.</param>
        /// <param name="endDate">End date of query.</param>
        /// <returns>List of attendance records by day, one per student that has the class on the schedule.</returns>
        public static IList<DTO.AttendanceByDay> GetAttendanceByDay(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7ClassTermID, DateTime startDate, DateTime endDate)
        {
            // This takes the same arguments as GetAttendanceByClass, but it returns day-shaped
            // records from a different request method.
            using ( AttendanceRequest request = new AttendanceRequest(new ContextCredentials(token, context, reqParams)) )
                return request.GetAttendanceByDay(ea7ClassTermID, startDate, endDate);
        }

        /// <summary>
        /// Posts attendance by day.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="attendance">List of attendance records to post.</param>
        /// <returns>List of the attendance records that were posted.</returns>
        public static IList<DTO.AttendanceByDay> PostAttendanceByDay(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, DTO.AttendanceByDayList attendance)
        {
            // The day records are posted in one call on a single request, so they share one set of
            // credentials.
            using ( AttendanceRequest request = new AttendanceRequest(new ContextCredentials(token, context, reqParams)) )
                return request.PostAttendanceByDay(attendance);
        }
        #endregion

        #region Common
        /// <summary>
        /// Gets the code table entries from the tables defined with configuration.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="tableNumber">The value of the code table (See sample app effwsconst.cs 
        /// for table numbers).</param>
        /// <returns>List of code table items.</returns>
        public static IList<DTO.TableEntry> GetCodeTableEntries(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int tableNumber)
        {
            // The request owns the lookup by table number; this facade only converts the number
            // and disposes the request.
            using ( CommonRequest request = new CommonRequest(new ContextCredentials(token, context, reqParams)) )
                return request.GetCodeTableEntriesEx((PIATypes.ECodeTableNumbers)tableNumber);
        }
        /// <summary>
        /// Gets the code table entries from the tables defined with configuration.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="tableName">Name of the table from which to return entries.</param>
        /// <returns>List of code table items.</returns>
        public static IList<DTO.TableEntry> GetCodeTableEntriesByName(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, string tableName)
        {
            // The table name is passed as given; a null or unknown name is left for the request to
            // handle.
            using ( CommonRequest request = new CommonRequest(new ContextCredentials(token, context, reqParams)) )
                return request.GetCodeTableEntriesByName(tableName);
        }
        /// <summary>
        /// Gets the code table entries from the standard tables (tables with static numbers)
        /// Standard tables include Genders, Ethnicities, Address Types, Phone Types
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="tableNumber">The value of the code table (See sample app effwsconst.cs 
        /// for table numbers).</param>
        /// <returns>List of code table items.</returns>
        public static IList<DTO.TableEntry> GetStaticCodeTableEntries(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int tableNumber)
        {
            // Static tables use their own enum and their own request method, separate from the
            // configurable code tables.
            using ( CommonRequest request = new CommonRequest(new ContextCredentials(token, context, reqParams)) )
                return request.GetStaticCodeTableEntriesEx((PIATypes.EStaticTableNumbers)tableNumber);
        }
        /// <summary>
        /// Gets a list of code tables.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <returns>List of code tables.</returns>
        public static IList<DTO.CodeTable> GetCodeTables(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams)
		{
			using ( CommonRequest request = new CommonRequest(new ContextCredentials(token, context, reqParams)) )
				return request.GetCodeTables();
		}
		/// <summary>
		/// Adds a code table entry.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="tableEntry">The TableEntry with the name and description you want to add.</param>
		/// <returns>Returns the created TableEntry which contains the new table entry id.</returns>
		public static DTO.TableEntry AddCodeTableEntry(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, DTO.TableEntry tableEntry)
		{
			// The caller gets the entry returned by the request, which carries the new ID, rather
			// than the object it passed in.
			using ( CommonRequest request = new CommonRequest(new ContextCredentials(token, context, reqParams)) )
				return request.AddCodeTableEntry(tableEntry);
		}
		/// <summary>
		/// Deletes a code table entry.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="tableEntryID">TableEntryID to delete.</param>
		public static void DeleteCodeTableEntry(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int tableEntryID)
		{
			// Nothing is returned, so a delete is seen to fail only through an exception from the
			// request.
			using ( CommonRequest request = new CommonRequest(new ContextCredentials(token, context, reqParams)) )
				request.DeleteCodeTableEntry(tableEntryID);
		}
		/// <summary>
		/// Gets single sign-on settings.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="signOnSystem">SingOnSystem to filter on.</param>
		/// <returns>List of single sign-on setting objects.</returns>
		public static IList<DTO.SSOSetting> GetSSOSettings(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int signOnSystem)
		{
			// The sign-on system number is passed as a plain int, with no enum cast.
			using ( CommonRequest request = new CommonRequest(new ContextCredentials(token, context, reqParams)) )
				return request.GetSSOSettings(signOnSystem);
		}
		/// <summary>
		/// Posts single sign-on settings.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="ssoSettings">List of single sign-on setting objects to post.</param>
		/// <returns>List of posted single sign-on setting objects.</returns>
		public static IList<DTO.SSOSetting> PostSSOSettings(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, DTO.SSOSettingList ssoSettings)
		{
			// The settings list is posted in a single request call.
			using ( CommonRequest request = new CommonRequest(new ContextCredentials(token, context, reqParams)) )
				return request.PostSSOSettings(ssoSettings);
		}
		/// <summary>
		/// Deletes a single sign-on setting.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="ea7SSOSettingID">ID of single sign-on setting to delete.</param>
		public static void DeleteSSOSetting(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7SSOSettingID)
		{
			using ( CommonRequest request = new CommonRequest(new ContextCredentials(token, context, reqParams)) )
				request.DeleteSSOSetting(ea7SSOSettingID);
		}
        #endregion

        #region Configuration
        /// <summary>
        /// Gets a list of all MarkingColumns and sessions.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="ea7AcademicYearID">AcademicYearID (EA7AcademicYearID) to filter the sessions by.</param>
        /// <returns>A list of MarkingColumns and sessions for the specified year.</returns>
        public static IList<DTO.Session> GetMarkingColumnsByYear(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7AcademicYearID)
        {
            // Sessions come back with their marking columns nested inside them for the given year.
            using ( ConfigurationRequest request = new ConfigurationRequest(new ContextCredentials(token, context, reqParams)) )
                return request.GetMarkingColumnsByYear(ea7AcademicYearID);
        }
        /// <summary>
        /// Gets a list of all MarkingColumns by session.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="ea7SessionID">Session ID (EA7SessionID).</param>
        /// <returns>A list of MarkingColumns for the specified session (term).</returns>
        public static IList<DTO.MarkingColumn> GetMarkingColumnsBySession(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7SessionID)
        {
            // This returns only the flat list of columns for one session.
            using ( ConfigurationRequest request = new ConfigurationRequest(new ContextCredentials(token, context, reqParams)) )
                return request.GetMarkingColumnsBySession(ea7SessionID);
        }
        #endregion

        #region Person
		/// <summary>
		/// Gets a person.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="ea7RecordID">Person to return.</param>
		/// <returns>List of people.</returns>
		public static IList<DTO.Person> GetPerson(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7RecordID)
		{
			// A single ID still yields a list, matching the return type.
			using ( PersonRequest request = new PersonRequest(new ContextCredentials(token, context, reqParams)) )
				return request.GetPerson(ea7RecordID);
		}
		/// <summary>
		/// Gets list of people grouped by type (staff, student, family) assigned to an HR academic year.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="ea7AcademicYearID">Id of an HR Academic Year.</param>
		/// <returns>List of people grouped by student, staff, and family</returns>
		public static IList<DTO.PeopleByType> GetPeopleByYear(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7AcademicYearID)
		{
			// GetPeople takes year, session and term in that order. Only the year carries an ID
			// here, and the other two are passed as zero.
			using ( PersonRequest request = new PersonRequest(new ContextCredentials(token, context, reqParams)) )
				return request.GetPeople(ea7AcademicYearID, 0, 0);
		}
		/// <summary>
		/// Gets list of people grouped by type (staff, student, family) assigned to an HR session.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="ea7SessionID">Id of an HR session.</param>
		/// <returns>List of people grouped by people by student, staff, and family</returns>
		public static IList<DTO.PeopleByType> GetPeopleBySession(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7SessionID)
		{
			// Only the session position carries an ID; year and term are zero.
			using ( PersonRequest request = new PersonRequest(new ContextCredentials(token, context, reqParams)) )
				return request.GetPeople(0, ea7SessionID, 0);
		}
		/// <summary>
		/// Gets list of people grouped by type (staff, student, family) assigned to an HR term.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="ea7TermID">Id of an HR term.</param>
		/// <returns>List of people grouped by people by student, staff, and family</returns>
		public static IList<DTO.PeopleByType> GetPeopleByTerm(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7TermID)
		{
			// Only the term position carries an ID; year and session are zero.
			using ( PersonRequest request = new PersonRequest(new ContextCredentials(token, context, reqParams)) )
				return request.GetPeople(0, 0, ea7TermID);
		}
		#endregion

		#region Schedule
		/// <summary>
		/// Gets list of academic years.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="year">Year by which to filter the academic year list; zero defaults to the current calendar year.</param>
		/// <returns>List of academic years for the given calendar year.</returns>
		public static IList<DTO.AcademicYear> GetAcademicYears(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int year)
		{
			// The year goes to the request as is. Per the parameter note, zero selects the current
			// calendar year.
			using ( ScheduleRequest request = new ScheduleRequest(new ContextCredentials(token, context, reqParams)) )
				return request.GetAcademicYears(year);
		}
		/// <summary>
		/// Gets all the classes (classes term objects) for a year.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="ea7AcademicYearID">Id of an academic year</param>
		/// <returns>List of class terms for the year.</returns>
		public static IList<DTO.ClassTerm> GetClassTermsByYear(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7AcademicYearID)
		{
			// GetClasses uses the same year, session and term order as GetPeople. Here only the
			// year is set.
			using ( ScheduleRequest request = new ScheduleRequest(new ContextCredentials(token, context, reqParams)) )
				return request.GetClasses(ea7AcademicYearID, 0, 0);
		}
		/// <summary>
		/// Gets all the classes (classes term objects) for a session.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="ea7SessionID">Id of an HR session</param>
		/// <returns>List of class terms for the session.</returns>
		public static IList<DTO.ClassTerm> GetClassTermsBySession(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7SessionID)
		{
			// Only the session position is set.
			using ( ScheduleRequest request = new ScheduleRequest(new ContextCredentials(token, context, reqParams)) )
				return request.GetClasses(0, ea7SessionID, 0);
		}
		/// <summary>
		/// Gets all the classes (classes term objects) for a term.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="ea7TermID">The Id of an HR Term</param>
		/// <returns>List of class terms for the term.</returns>
		public static IList<DTO.ClassTerm> GetClassTermsByTerm(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7TermID)
		{
			// Only the term position is set.
			using ( ScheduleRequest request = new ScheduleRequest(new ContextCredentials(token, context, reqParams)) )
				return request.GetClasses(0, 0, ea7TermID);
		}
		/// <summary>
		/// Gets all the classes (classes term objects) for a class term id.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="ea7ClassTermID">ClassTermID (EA7ClassTermID) to return.</param>
		/// <returns>List with a single ClassTerm or empty list if no ClassTerm is found.</returns>
		public static IList<DTO.ClassTerm> GetClassTermByID(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7ClassTermID)
		{
			// A single class comes back as a list, which is empty when no class term is found.
			using ( ScheduleRequest request = new ScheduleRequest(new ContextCredentials(token, context, reqParams)) )
				return request.GetClass(ea7ClassTermID);
		}
		/// <summary>
		/// Gets all roster changes for a class.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="ea7ClassTermID">ClassTermID (EA7ClassTermID) to return.</param>
		/// <returns>List of class terms with class roster changes.</returns>
		public static IList<DTO.ClassTerm> GetRosterChanges(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7ClassTermID)
		{
			// This overload takes a class term ID. It differs from the three-argument overload
			// used by the scope-based methods below.
			using ( ScheduleRequest request = new ScheduleRequest(new ContextCredentials(token, context, reqParams)) )
				return request.GetRosterChanges(ea7ClassTermID);
		}
		/// <summary>
		/// Gets all the roster changes for a year.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="ea7AcademicYearID">Id of an academic year</param>
		/// <returns>List of class terms with roster changes for the year.</returns>
		public static IList<DTO.ClassTerm> GetRosterChangesByYear(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7AcademicYearID)
		{
			// GetRosterChanges uses year, session and term order. Only the year is set here.
			using ( ScheduleRequest request = new ScheduleRequest(new ContextCredentials(token, context, reqParams)) )
				return request.GetRosterChanges(ea7AcademicYearID, 0, 0);
		}
		/// <summary>
		/// Gets all the roster changes for a session.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="ea7SessionID">Id of an HR session</param>
		/// <returns>List of class terms with roster changes for the session.</returns>
		public static IList<DTO.ClassTerm> GetRosterChangesBySession(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7SessionID)
		{
			// Only the session position is set.
			using ( ScheduleRequest request = new ScheduleRequest(new ContextCredentials(token, context, reqParams)) )
				return request.GetRosterChanges(0, ea7SessionID, 0);
		}
		/// <summary>
		/// Gets all the roster changes for a term.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <param name="ea7TermID">The Id of an HR Term</param>
		/// <returns>List of class terms with roster changes for the term.</returns>
		public static IList<DTO.ClassTerm> GetRosterChangesByTerm(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7TermID)
		{
			// Only the term position is set.
			using ( ScheduleRequest request = new ScheduleRequest(new ContextCredentials(token, context, reqParams)) )
				return request.GetRosterChanges(0, 0, ea7TermID);
		}
        /// <summary>
        /// Gets courses by year.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="ea7AcademicYearID">AcademicYearID (EA7AcademicYearID) to return.</param>
        /// <returns>List of courses for the specified year.</returns>
        public static IList<DTO.Course> GetCoursesByYear(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7AcademicYearID)
        {
            // GetCourses takes year then session. Only the year is set here, and the session is
            // zero.
            using ( ScheduleRequest request = new ScheduleRequest(new ContextCredentials(token, context, reqParams)) )
                return request.GetCourses(ea7AcademicYearID, 0);
        }
        /// <summary>
        /// Gets courses by session.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="ea7SessionID">SessionID (EA7SessionID) to return.</param>
        /// <returns>List of courses for the specified session.</returns>
        public static IList<DTO.Course> GetCoursesBySession(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7SessionID)
        {
            // Only the session position is set; the year is zero.
            using ( ScheduleRequest request = new ScheduleRequest(new ContextCredentials(token, context, reqParams)) )
                return request.GetCourses(0, ea7SessionID);
        }
        /// <summary>
        /// Gets a course.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="ea7CourseID">CourseID (EA7CourseID) to return.</param>
        /// <returns>List with a single course or empty list if no course is found.</returns>
        public static IList<DTO.Course> GetCourse(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7CourseID)
        {
            // A single course comes back as a list, which is empty when nothing is found.
            using ( ScheduleRequest request = new ScheduleRequest(new ContextCredentials(token, context, reqParams)) )
                return request.GetCourse(ea7CourseID);
        }
        #endregion

        #region Grade
        /// <summary>
        /// Gets a list of marking columns for a class including column scores.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="ea7ClassTermID">Class ID (EA7ClassTermID).</param>
        /// <returns>A list of marking column information</returns>
        public static IList<DTO.ClassMarkingColumn> GetMarkingColumnsByClass(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7ClassTermID)
        {
            // Column scores come back together with the marking columns.
            using ( GradeRequest request = new GradeRequest(new ContextCredentials(token, context, reqParams)) )
                return request.GetMarkingColumnsByClass(ea7ClassTermID);
        }
        /// <summary>
        /// Gets grades by class.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="ea7ClassTermID">Class ID (EA7ClassTermID).</param>
        /// <param name="ea7MarkingColumnID">Marking column ID (EA7MarkingColumnID) of grades to return.</param>
        /// <returns>A list of student grades.</returns>
        public static IList<DTO.Grade> GetGradesByClassMC(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7ClassTermID, int ea7MarkingColumnID)
        {
            // Both the class and the marking column select the grades; neither one is optional
            // here.
            using ( GradeRequest request = new GradeRequest(new ContextCredentials(token, context, reqParams)) )
                return request.GetGradesByClassMC(ea7ClassTermID, ea7MarkingColumnID);
        }
        /// <summary>
        /// Posts grades to a class and column.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="grades">The grades to post.</param>
        /// <returns>A list of the grades posted staging successfully.</returns>
        /// <para>
        /// UPDATES MAY NOT WORK! There is an issue with column security for personnel.
        /// The SDK seems to ignore the passed in data with respect to the staging with column security.
        /// Instead it uses HR.Environment functions to determine the contextual teacher via
        /// a.user banner id and b.homecourse and c.home session (last two only if they are in conflict with
        /// the the user banner id teacher.  These functions in turn use environment variables to
        /// determine the current school year and session year and queries HR for this data.
        /// If there is in fact no current year/session for the current date, no grading updates will work.
        /// </para>
        /// <para>
        /// This issue is a bug: CSBOS00009453
        /// </para>
        public static IList<DTO.Grade> PostGradesByClassMC(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, DTO.GradeList grades)
        {
            // The returned list holds only the grades that were staged successfully, per the
            // return note. Compare it with the input to find rejected rows.
            using ( GradeRequest request = new GradeRequest(new ContextCredentials(token, context, reqParams)) )
                return request.PostGradesByClassMC(grades);
        }
        /// <summary>
        /// Gets EA translation tables.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="ea7TranslationTableID">The ea7TranslationTableID to filter results on. Use 0 for all.</param>
        /// <returns>A list of EA translation tables</returns>
        public static IList<DTO.TranslationTable> GetTranslationTables(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7TranslationTableID)
        {
            // Passing zero returns all translation tables, per the parameter note.
            using ( GradeRequest request = new GradeRequest(new ContextCredentials(token, context, reqParams)) )
                return request.GetTranslationTables(ea7TranslationTableID);
        }
        /// <summary>
        /// Gets fa web grades by class.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="ea7ClassTermID">Class ID (EA7ClassTermID).</param>
        /// <param name="ea7MarkingColumnID">Marking column ID (EA7MarkingColumnID).</param>
        /// <returns>A list of FA web grades</returns>
        public static IList<DTO.FAWebGrade> GetFAWebGradesByClassMC(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, int ea7ClassTermID, int ea7MarkingColumnID)
        {
            // The class and the marking column together select the web grades.
            using ( GradeRequest request = new GradeRequest(new ContextCredentials(token, context, reqParams)) )
                return request.GetFAWebGradesByClassMC(ea7ClassTermID, ea7MarkingColumnID);
        }
        /// <summary>
        /// Posts fa web grades to a class and column.
        /// </summary>
        /// <param name="token">Security token.</param>
        /// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
        /// <param name="grades">The fa web grades to post.</param>
        /// <returns>A list of the grades posted staging successfully.</returns>
        public static IList<DTO.FAWebGrade> PostFAWebGradesByClassMC(AccessToken token, Adapter.CallerContext context, RequestParameters reqParams, DTO.FAWebGradeList grades)
        {
            // As with PostGradesByClassMC, the result lists only the grades staged successfully.
            using ( GradeRequest request = new GradeRequest(new ContextCredentials(token, context, reqParams)) )
                return request.PostFAWebGradesByClassMC(grades);
        }
        #endregion

		#region Authentication
		/// <summary>
		/// Authenticates token.
		/// </summary>
		/// <param name="token">Security token.</param>
		/// <param name="context">Caller context.</param>
		/// <param name="reqParams">Request parameters</param>
		/// <exception cref="Eltelix.WebServices.ServiceComponents.Exceptions.InvalidSessionException">The token expired and should be refreshed.</exception>
		/// <exception cref="Eltelix.WebServices.ServiceComponents.Exceptions.InvalidCredentialsException">The token failed lockout validation.</exception>
		/// <exception cref="Eltelix.WebServices.ServiceComponents.Exceptions.TimedOutException">The authentication timed out.</exception>
		/// <exception cref="Eltelix.WebServices.ServiceComponents.Exceptions.NotFoundException">The data for the token could not be found.</exception>
		public static void AuthenticateToken(ref AccessToken token, Adapter.CallerContext context, RequestParameters reqParams)
		{
			// Building the CommonRequest is what validates the token, and the empty block disposes
			// it at once. Any InvalidSession, InvalidCredentials, TimedOut or NotFound exception
			// raised during construction propagates to the caller unchanged.
			using(new CommonRequest(new ContextCredentials(token, context, reqParams)))
			{
			}
		}
		#endregion

        #region New SSO Implementation
		/// <summary>
		/// Removes timestamp cached tokens generated prior to attempt to update password
		/// </summary>
		/// <param name="vendorID">The VendorId that was assigned to you.</param>
		/// <param name="dbNumber">Unique identifier of the database on Eltelix Exchange
		/// that you wish to authenticate against. Each Eltelix Education Edition database
		/// site will have a unique number assigned to it. This number will be between 1 and 
		/// 9999 and defaults to 0 when not set.</param>
		/// <param name="accessKey">The SSOAccessKey provided to you in order to access the service.
		/// This differs from your VendorAccessKey, and is only used when accessing the service.</param>
		public static void DeleteVendorTokens(
			string vendorID, 
			int dbNumber, 
			string accessKey
			)
		{
			// Only a key equal to this literal reaches the delete; any other value, including null
			// or an empty string, falls through to the exception below. The comparison is ordinal
			// and case-sensitive, because that is how string == behaves.
			if(accessKey == "<SERVICE_ACCESS_KEY>")
			{
				// The connection is opened against the database chosen by dbNumber, so the delete
				// reaches only that site's cache table. Disposing it here returns the connection
				// whether or not the delete throws.
				using (EEContext.EEWebServiceRoleConn conn = new EEWebServiceRoleConn(dbNumber))
				{
					using (SqlCommand cmd = conn.Conn.CreateCommand())
					{
						// The statement is plain SQL text rather than a stored procedure. The
						// vendor ID is still bound as a parameter below, so it is never spliced
						// into the SQL string.
						cmd.CommandType = CommandType.Text;
						// The cache-key prefix comes from the AccessToken type name, so LIKE
						// matches every cached row for this vendor whose key starts with that
						// name. Renaming the AccessToken type changes the prefix, and rows cached
						// under the old name would then stop matching. Other cache rows for the
						// same vendor are left in place.
						cmd.CommandText = "delete dbo.WebServicesCache where [VendorId] = @VID and [CacheKey] like '"+typeof(AccessToken).Name+"%';";
						// Binding @VID as VarChar keeps the vendor ID out of the SQL text. A null
						// vendorID sets Value to null, not DBNull, so the parameter is not sent as
						// SQL NULL.
						cmd.Parameters.Add(new System.Data.SqlClient.SqlParameter("@VID", SqlDbType.VarChar) { Value = vendorID });
						// The delete removes zero, one or many rows. Finding no matching rows is
						// not an error and returns normally.
						cmd.ExecuteNonQuery();
					}
				}
			}
			else
			{
				// A wrong key is reported as bad credentials, and no database connection is opened
				// first.
				throw new Eltelix.WebServices.ServiceComponents.Exceptions.InvalidCredentialsException("Unauthorized");
			}
		}

        #endregion
    }
}
