using System.Net.Http;
using System.Web.Http;

using Eltelix.WebServices.HelpPage;
using Eltelix.WebServices.HelpPage.Models;

namespace Eltelix.WebServices.EE.ServiceLibrary.Controllers
{
    /// <summary>
    /// Controller for addressing the web API help page ued by this Service Library.
    /// </summary>
    [RoutePrefix("help")]
    public class HelpController : HelpControllerBase
    {
        /// <summary>
        /// Displays the Help Page for the Service Library.
        /// </summary>
        [Route("", Name = "HelpIndex")]
        [HttpGet]
        public override HttpResponseMessage Index(HelpPageInfoModel apiInfo)
        {
            // Any incoming apiInfo is discarded and replaced, so the page always shows this fixed
            // title and description.
            apiInfo = new HelpPageInfoModel
            {
                Title = "Eltelix Education Edge Web API Help Page",
                Description = "The Education Edge Web API is a RESTful api ...",
            };
            // The override adds only routing under the "help" prefix; rendering is done by the
            // base class.
            return base.Index(apiInfo);
        }

        /// <summary>
        /// Displays the help page information associated with a given endpoint that is part of the Service Library.
        /// </summary>
        [Route("{apiId}", Name = "HelpEndpoint")]
        [HttpGet]
        public override HttpResponseMessage Api(string apiId)
        {
            // The override exists so this route attribute can place the endpoint under
            // "help/{apiId}". Behavior is unchanged from the base.
            return base.Api(apiId);
        }

        /// <summary>
        /// Displays the help page for a specific DTO in the Service Library.
        /// </summary>
        [HttpGet]
        [Route("dtos/{dtoId}", Name = "HelpDto")]
        public override HttpResponseMessage Dto(string dtoId)
        {
            // This passes straight through; the override supplies only the "help/dtos/{dtoId}"
            // route.
            return base.Dto(dtoId);
        }

        /// <summary>
        /// Displays help text for general topics as referenced from the API help text.
        /// </summary>
        [Route("general/{key}", Name = "HelpGeneral")]
        [HttpGet]
        public override HttpResponseMessage General(string key)
        {
            // This passes straight through; the override supplies only the "help/general/{key}"
            // route.
            return base.General(key);
        }
    }
}
