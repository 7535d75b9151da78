using System;
using System.Net.Http;
using Eltelix.WebServices.EE.Adapter;
using Eltelix.WebServices.EE.Adapter.Custom;
using Eltelix.WebServices.EE.Adapter.TokenAuth;
using Eltelix.WebServices.EE.DTO;
using Eltelix.WebServices.ServiceComponents.DTO;

namespace Eltelix.WebServices.EE.ServiceLibrary.Controllers
{
    [System.Web.Http.RoutePrefix("schedule")]
    public class ScheduleController : ControllerBase
    {
        #region academic_years

        // GET: academic_years
        /// <summary>
        /// GET academic_years for a start year.
        /// </summary>
        /// <param name="year">Search for year-level academic years. </param>
        /// <returns>200 OK with list of academic_years in body when successful</returns>
        [System.Web.Http.HttpGet]
        [System.Web.Http.Route("{year:int}/academic_years", Name = "GetAcademicYears")]
        public HttpResponseMessage GetAcademicYears(int year)
        {
            return ProcessRequest(new AcademicYearList(), new EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetAcademicYears(token, context, reqParams, year);
            });
        }

        #endregion
        #region classes

        // GET: academic_years/5/classes
        /// <summary>
        /// GET classes for an academic_year.
        /// </summary>
        /// <param name="ea7_academic_year_id">Search for class terms with an academic_year_id. </param>
        /// <returns>200 OK with list of classes in body when successful</returns>
        [System.Web.Http.HttpGet]
        [System.Web.Http.Route("academic_years/{ea7_academic_year_id:int}/classes", Name = "GetClassTermsByYear")]
        public HttpResponseMessage GetClassTermsByYear(Int32 ea7_academic_year_id)
        {
            return ProcessRequest(new ClassTermsList(), new EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetClassTermsByYear(token, context, reqParams, ea7_academic_year_id);
            });
        }

        // GET: sessions/5/classes
        /// <summary>
        /// GET classes for a session.
        /// </summary>
        /// <param name="ea7_session_id">Search for class terms with a session_id. </param>
        /// <returns>200 OK with list of classes in body when successful</returns>
        [System.Web.Http.HttpGet]
        [System.Web.Http.Route("sessions/{ea7_session_id:int}/classes", Name = "GetClassTermsBySession")]
        public HttpResponseMessage GetClassTermsBySession(Int32 ea7_session_id)
        {
            return ProcessRequest(new ClassTermsList(), new EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetClassTermsBySession(token, context, reqParams, ea7_session_id);
            });
        }
        // GET: terms/5/classes
        /// <summary>
        /// GET classes for a term.
        /// </summary>
        /// <param name="ea7_term_id">Search for classes with a term_id. </param>
        /// <returns>200 OK with list of classes in body when successful</returns>
        [System.Web.Http.HttpGet]
        [System.Web.Http.Route("terms/{ea7_term_id:int}/classes", Name = "GetClassTermsByTerm")]
        public HttpResponseMessage GetClassTermsByTerm(Int32 ea7_term_id)
        {
            return ProcessRequest(new ClassTermsList(), new EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetClassTermsByTerm(token, context, reqParams, ea7_term_id);
            });
        }

        [System.Web.Http.HttpGet]
        [System.Web.Http.Route("classes/{ea7_class_id:int}", Name = "GetClassTermByID")]
        public HttpResponseMessage GetClassTermByID(Int32 ea7_class_id)
        {
            return ProcessRequest(new ClassTermsList(), new EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetClassTermByID(token, context, reqParams, ea7_class_id);
            });
        }

        #endregion

        #region roster_changes

        // GET: classes/1/roster_changes
        /// <summary>
        /// GET roster_changes for a class.
        /// </summary>
        /// <param name="ea7_class_id">Search roster_changes with a class_id. </param>
        /// <returns>200 OK with list of roster_changes in body when successful</returns>
        [System.Web.Http.HttpGet]
        [System.Web.Http.Route("classes/{ea7_class_id:int}/roster_changes", Name = "GetRosterChanges")]
        public HttpResponseMessage GetRosterChanges(Int32 ea7_class_id)
        {
            return ProcessRequest(new ClassTermsList(), new EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetRosterChanges(token, context, reqParams, ea7_class_id);
            });
        }

        // GET: academic_years/1/roster_changes
        /// <summary>
        /// GET roster_changes for an academic_year.
        /// </summary>
        /// <param name="ea7_academic_year_id">Search roster_changes with a academic_year_id. </param>
        /// <returns>200 OK with list of roster_changes in body when successful</returns>
        [System.Web.Http.HttpGet]
        [System.Web.Http.Route("academic_years/{ea7_academic_year_id:int}/roster_changes", Name = "GetRosterChangesByYear")]
        public HttpResponseMessage GetRosterChangesByYear(Int32 ea7_academic_year_id)
        {
            return ProcessRequest(new ClassTermsList(), new EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetRosterChangesByYear(token, context, reqParams, ea7_academic_year_id);
            });
        }

        // GET: sessions/1/roster_changes
        /// <summary>
        /// GET roster_changes for an session.
        /// </summary>
        /// <param name="ea7_session_id">Search roster_changes with a session_id. </param>
        /// <returns>200 OK with list of roster_changes in body when successful</returns>
        [System.Web.Http.HttpGet]
        [System.Web.Http.Route("sessions/{ea7_session_id:int}/roster_changes", Name = "GetRosterChangesBySession")]
        public HttpResponseMessage GetRosterChangesBySession(Int32 ea7_session_id)
        {
            return ProcessRequest(new ClassTermsList(), new EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetRosterChangesBySession(token, context, reqParams, ea7_session_id);
            });
        }
        // GET: terms/1/roster_changes
        /// <summary>
        /// GET roster_changes for an term.
        /// </summary>
        /// <param name="ea7_term_id">Search roster_changes with a term_id. </param>
        /// <returns>200 OK with list of roster_changes in body when successful</returns>
        [System.Web.Http.HttpGet]
        [System.Web.Http.Route("terms/{ea7_term_id:int}/roster_changes", Name = "GetRosterChangesByTerm")]
        public HttpResponseMessage GetRosterChangesByTerm(Int32 ea7_term_id)
        {
            return ProcessRequest(new ClassTermsList(), new EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetRosterChangesByTerm(token, context, reqParams, ea7_term_id);
            });
        }

        #endregion

        #region courses

        // GET: academic_years/1/courses
        /// <summary>
        /// GET courses for an academic_year.
        /// </summary>
        /// <param name="ea7_academic_year_id">Search courses with an academic_year_id. </param>
        /// <returns>200 OK with list of courses in body when successful</returns>
        [System.Web.Http.HttpGet]
        [System.Web.Http.Route("academic_years/{ea7_academic_year_id:int}/courses", Name = "GetCoursesByYear")]
        public HttpResponseMessage GetCoursesByYear(Int32 ea7_academic_year_id)
        {
            return ProcessRequest(new CourseList(), new EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetCoursesByYear(token, context, reqParams, ea7_academic_year_id);
            });
        }

        // GET: sessions/1/courses
        /// <summary>
        /// GET courses for a session.
        /// </summary>
        /// <param name="ea7_session_id">Search courses with a session_id. </param>
        /// <returns>200 OK with list of courses in body when successful</returns>
        [System.Web.Http.HttpGet]
        [System.Web.Http.Route("sessions/{ea7_session_id:int}/courses", Name = "GetCoursesBySession")]
        public HttpResponseMessage GetCoursesBySession(Int32 ea7_session_id)
        {
            return ProcessRequest(new CourseList(), new EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetCoursesBySession(token, context, reqParams, ea7_session_id);
            });
        }

        /// <summary>
        /// GET a course summary.
        /// </summary>
        /// <param name="ea7_course_id">Search courses with a course_id. </param>
        /// <returns>200 OK with course summary.</returns>
        [System.Web.Http.HttpGet]
        [System.Web.Http.Route("courses/{ea7_course_id:int:min(1)}", Name = "GetCourse")]
        public HttpResponseMessage GetCourse(Int32 ea7_course_id)
        {
            return ProcessRequest(new CourseList(), new EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetCourse(token, context, reqParams, ea7_course_id);
            });
        }

        #endregion


    }
}
