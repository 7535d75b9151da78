using System.Net.Http;
using System.Web.Http;

using Eltelix.WebServices.ServiceComponents.DTO;

using Eltelix.WebServices.EE.Adapter;
using Eltelix.WebServices.EE.Adapter.Custom;
using Eltelix.WebServices.EE.DTO;

namespace Eltelix.WebServices.EE.ServiceLibrary.Controllers
{
    /// <summary>
    /// Endpoints for retrieving information about people.
    /// </summary>
    [RoutePrefix("person")]
    public class PersonController : ControllerBase
    {
        /// <summary>
        /// Gets a collection of people by their record ID.
        /// </summary>
        /// <remarks>The screen ID is STUGEN: Student Maintenance, as identified by Education Edge.</remarks>
        /// <param name="ea7_record_id">The record ID of the person.</param>
        /// <returns>A collection of people.</returns>
        [Route("people/{ea7_record_id:int}", Name = "GetPerson")]
        [HttpGet]
        public HttpResponseMessage GetPerson(int ea7_record_id)
        {
            // The route has an int constraint but no minimum, so 0 and negative record IDs still
            // reach the facade. The result is a collection even though a single ID is given.
            return ProcessRequest<DTO.Person>(new PersonList(), new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetPerson(token, context, reqParams, ea7_record_id);
            });
        }

        /// <summary>
        /// Gets a collection of people for an academic year.
        /// </summary>
        /// <remarks>The screen ID is CAT2000: Cluster Tables, as identified by Education Edge.</remarks>
        /// <param name="ea7_academic_year_id">The record ID of the academic year.</param>
        /// <returns>A collection of people.</returns>
        [HttpGet]
        [Route("academic_years/{ea7_academic_year_id:int}/people", Name = "GetPeopleByYear")]
        public HttpResponseMessage GetPeopleByYear(int ea7_academic_year_id)
        {
            // The int constraint alone admits 0 and negative year IDs, which are passed to the
            // facade unchanged.
            return ProcessRequest<PeopleByType>(new PeopleByTypeList(), new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetPeopleByYear(token, context, reqParams, ea7_academic_year_id);
            });
        }

        /// <summary>
        /// Gets a collection of people for a session.
        /// </summary>
        /// <remarks>The screen ID is CAT2000: Cluster Tables, as identified by Education Edge.</remarks>
        /// <param name="ea7_session_id">The record ID of the session.</param>
        /// <returns>A collection of people.</returns>
        [HttpGet]
        [Route("sessions/{ea7_session_id:int}/people", Name = "GetPeopleBySession")]
        public HttpResponseMessage GetPeopleBySession(int ea7_session_id)
        {
            // This is the same shape as the year lookup, differing only in the facade call.
            // Session IDs of 0 or below are not filtered by routing.
            return ProcessRequest<PeopleByType>(new PeopleByTypeList(), new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetPeopleBySession(token, context, reqParams, ea7_session_id);
            });
        }

        /// <summary>
        /// Gets a collection of people for a term.
        /// </summary>
        /// <remarks>The screen ID is CAT2000: Cluster Tables, as identified by Education Edge.</remarks>
        /// <param name="ea7_term_id">The record ID of the term.</param>
        /// <returns>A collection of people.</returns>
        [Route("terms/{ea7_term_id:int}/people", Name = "GetPeopleByTerm")]
        [HttpGet]
        public HttpResponseMessage GetPeopleByTerm(int ea7_term_id)
        {
            // Term IDs have the int constraint but no minimum, so any integer reaches the facade.
            return ProcessRequest<PeopleByType>(new PeopleByTypeList(), new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetPeopleByTerm(token, context, reqParams, ea7_term_id);
            });
        }
    }
}
