using System.Net.Http;
using System.Web.Http;

using Eltelix.WebServices.ServiceComponents.DTO;

using Eltelix.WebServices.EE.Adapter;
using Eltelix.WebServices.EE.Adapter.Custom;
using Eltelix.WebServices.EE.DTO;

namespace Eltelix.WebServices.EE.ServiceLibrary.Controllers
{
    /// <summary>
    /// Endpoints for retrieving and updating grade data for students.
    /// </summary>
    [RoutePrefix("grade")]
    public class GradeController : ControllerBase
    {
        /// <summary>
        /// Returns the collection of marking columns assigned to a class.
        /// </summary>
        /// <remarks>The screen ID is SEC3200: Marking Columns, as identified by Education Edge.</remarks>
        /// <param name="ea7_class_id">The record ID of the class.</param>
        /// <returns>A collection of marking columns for the class.</returns>
        [HttpGet]
        [Route("classes/{ea7_class_id:int:min(1)}/marking_columns", Name = "GetMarkingColumnsByClass")]
        public HttpResponseMessage GetMarkingColumnsByClass(int ea7_class_id)
        {
            // The min(1) route constraint means class IDs of 0 or below never reach this method.
            // Routing answers those with 404.
            return ProcessRequest<ClassMarkingColumn>(new ClassMarkingColumnList(), new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetMarkingColumnsByClass(token, context, reqParams, ea7_class_id);
            });
        }

        /// <summary>
        /// Returns the collection of grades for the students enrolled in the class and marking column.
        /// </summary>
        /// <param name="ea7_class_id">The record ID of the class.</param>
        /// <param name="ea7_marking_column_id">The record ID of the marking column.</param>
        /// <returns>A collection of grades.</returns>
        [HttpGet]
        [Route("classes/{ea7_class_id:int:min(1)}/marking_columns/{ea7_marking_column_id:int:min(1)}/grades", Name = "GetGradesByClassMC")]
        public HttpResponseMessage GetGradesByClassMC(int ea7_class_id, int ea7_marking_column_id)
        {
            // Both IDs must be at least 1 to match the route. The false argument selects a
            // different ProcessRequest mode from the marking-column lookup above.
            return ProcessRequest<Grade>(new GradeList(), new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), false, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetGradesByClassMC(token, context, reqParams, ea7_class_id, ea7_marking_column_id);
            });
        }

        /// <summary>
        /// Posts grades to Education Edge.
        /// </summary>
        /// <param name="grades">An object of GradeList.</param>
        /// <returns>A response with an object of GradeList along with ErrorMessages.</returns>
        [HttpPost]
        [Route("class", Name = "PostGradesByClassMC")]
        public HttpResponseMessage PostGradesByClassMC(GradeList grades)
        {
            // A body that does not bind to a GradeList arrives as null and is rejected with 400
            // before the facade is called.
            if (grades == null)
            {
                return new HttpResponseMessage { ReasonPhrase = "Object was not serializable into a GradeList.", StatusCode = System.Net.HttpStatusCode.BadRequest };
            }

            // This call uses the overload without the boolean argument, as the FAWeb post below
            // does.
            return ProcessRequest<Grade>(grades, new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.PostGradesByClassMC(token, context, reqParams, grades);
            });
        }

        /// <summary>
        /// Returns the collection of translation tables defined in the Education Edge installation.
        /// </summary>
        /// <remarks>The screen ID is DEC2000: Translation Tables, as identified by Education Edge.</remarks>
        /// <param name="ea7_translation_table_id">The record ID of the translation table.</param>
        /// <returns>A collection of translation tables.</returns>
        [HttpGet]
        [Route("translation_tables/{ea7_translation_table_id:int=0}", Name = "GetTranslationTables")]
        public HttpResponseMessage GetTranslationTables(int ea7_translation_table_id)
        {
            // The "=0" default makes the ID segment optional, so "translation_tables" with no ID
            // calls this method with 0.
            return ProcessRequest<TranslationTable>(new TranslationTableList(), new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetTranslationTables(token, context, reqParams, ea7_translation_table_id);
            });
        }

        /// <summary>
        /// Replicates the functionality from the FAWEB page (SEC1101), whereby non-translation table grades are supported.
        /// </summary>
        /// <remarks>The screen ID is SEC1101: Grade Entry, as identified by Education Edge.</remarks>
        /// <param name="ea7_class_id">The record ID of the class.</param>
        /// <param name="ea7_marking_column_id">The record ID of the marking column.</param>
        /// <returns>Collection of students enrolled in the class associated with the designated marking column.</returns>
        [HttpGet]
        [Route("~/faweb_grade/classes/{ea7_class_id:int:min(1)}/marking_columns/{ea7_marking_column_id:int:min(1)}/grades", Name = "GetFAWebGradesByClassMC")]
        public HttpResponseMessage GetFAWebGradesByClassMC(int ea7_class_id, int ea7_marking_column_id)
        {
            // The "~/" prefix bypasses the controller's "grade" route prefix, so this endpoint
            // lives under "faweb_grade" instead.
            var facadeResponse = ProcessRequest<FAWebGrade>(new FAWebGradeList(), new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), false, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetFAWebGradesByClassMC(token, context, reqParams, ea7_class_id, ea7_marking_column_id);
            });

            return facadeResponse;
        }

        /// <summary>
        /// Posts student grades to Education Edge for a class that does not use a translation table, including grade types other than letter grades.
        /// </summary>
        /// <param name="grades">An object of FAWebGradeList.</param>
        [HttpPost]
        [Route("~/faweb_grade/class", Name = "PostFAWebGradesByClassMC")]
        public HttpResponseMessage PostFAWebGradesByClassMC(FAWebGradeList grades)
        {
            // A null body here means model binding could not build an FAWebGradeList. The request
            // returns 400 with no facade call.
            if (grades == null)
            {
                return new HttpResponseMessage { ReasonPhrase = "Object was not serializable into an FAWebGradeList.", StatusCode = System.Net.HttpStatusCode.BadRequest };
            }

            // This route also starts with "~/", so it sits outside the "grade" prefix, next to the
            // FAWeb GET.
            var facadeResponse = ProcessRequest<FAWebGrade>(grades, new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.PostFAWebGradesByClassMC(token, context, reqParams, grades);
            });

            return facadeResponse;
        }
    }
}
