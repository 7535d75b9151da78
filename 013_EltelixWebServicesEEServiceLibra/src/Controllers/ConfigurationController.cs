/*
 * Serves marking-column lookups under "configuration" by academic year or by session. Each action
 * calls ProcessRequest with nonCom = true and lets CustomFacade fill the response Items.
 */
using System.Net.Http;
using System.Web.Http;
using Eltelix.WebServices.EE.Adapter.Custom;
using Eltelix.WebServices.EE.Adapter.TokenAuth;
using Eltelix.WebServices.EE.DTO;

namespace Eltelix.WebServices.EE.ServiceLibrary.Controllers
{
    [RoutePrefix("configuration")]
    public class ConfigurationController : ControllerBase
    {
        [HttpGet]
        [Route("academic_years/{ea7_academic_year_id:int}/marking_columns", Name = "GetMarkingColumnsByYear")]
        public HttpResponseMessage GetMarkingColumnsByYear(int ea7_academic_year_id)
        {
            // Responds with a SessionList collection whose Items come from the year lookup.
            return ProcessRequest(new SessionList(), new EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetMarkingColumnsByYear(token, context, reqParams, ea7_academic_year_id);
            });
        }

        [HttpGet]
        [Route("sessions/{ea7_session_id:int}/marking_columns", Name = "GetMarkingColumnsBySession")]
        public HttpResponseMessage GetMarkingColumnsBySession(int ea7_session_id)
        {
            // Int route constraint only, so zero and negative session ids reach the facade.
            return ProcessRequest(new MarkingColumnList(), new EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetMarkingColumnsBySession(token, context, reqParams, ea7_session_id);
            });
        }
    }
}
