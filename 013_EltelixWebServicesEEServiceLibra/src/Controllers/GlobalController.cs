using System.Net.Http;
using System.Web.Http;

using Eltelix.WebServices.ServiceComponents.DTO;

using Eltelix.WebServices.EE.Adapter;
using Eltelix.WebServices.EE.Adapter.Custom;
using Eltelix.WebServices.EE.DTO;

namespace Eltelix.WebServices.EE.ServiceLibrary.Controllers
{
    /// <summary>
    /// Endpoints for retrieving values from the code tables and static code tables for use as dropdown lists.
    /// </summary>
    [RoutePrefix("global")]
    public class GlobalController : ControllerBase
    {
        /// <summary>
        /// Gets the collection of code tables.
        /// </summary>
        /// <remarks>The screen ID is DEC1000: Code Tables, as identified by Education Edge.</remarks>
        /// <returns>A collection of code tables.</returns>
        [HttpGet]
        [Route("code_tables", Name = "GetCodeTables")]
        public HttpResponseMessage GetCodeTables()
        {
            // Each endpoint in this controller builds a new token provider and a new list object
            // per request, so no state is shared between calls.
            return ProcessRequest<CodeTable>(new CodeTableList(), new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                // Whatever the facade returns becomes the response items. Request handling and
                // response shaping stay in ProcessRequest.
                response.Items = CustomFacade.GetCodeTables(token, context, reqParams);
            });
        }

        /// <summary>
        /// Gets a code table as identified by the table number.
        /// </summary>
        /// <remarks>The screen ID is DEC6000: Table Maintenance, as identified by Education Edge.</remarks>
        /// <param name="table_number">The number identifying the table.</param>
        /// <returns>A collection containing all of the values from the code table.</returns>
        [HttpGet]
        [Route("code_tables/{table_number:int}", Name = "GetTableEntries", Order = 0)]
        public HttpResponseMessage GetCodeTableEntries(int table_number)
        {
            // The table ID is set on the list before the request is processed, so it travels with
            // the response alongside the entries.
            TableEntryList entryList = new TableEntryList();
            entryList.CodeTableID = table_number;

            // Order = 0 makes this integer-constrained route win over the name route below. A
            // segment such as "12" is always treated as a table number, never as a name.
            return ProcessRequest<TableEntry>(entryList, new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetCodeTableEntries(token, context, reqParams, table_number);
            });
        }

        /// <summary>
        /// Gets a code table as identified by the table name.
        /// </summary>
        /// <remarks>The screen ID is DEC6000: Table Maintenance, as identified by Education Edge.</remarks>
        /// <param name="table_name">The name identifying the table.</param>
        /// <returns>A collection containing all of the values from the code table.</returns>
        [HttpGet]
        [Route("code_tables/{table_name}", Name = "GetTableEntriesByName", Order = 1)]
        public HttpResponseMessage GetCodeTableEntriesByName(string table_name)
        {
            // Order = 1 with no constraint makes this the fallback: any segment that does not
            // parse as an int is looked up as a table name. The list has no CodeTableID because
            // only a name is known.
            return ProcessRequest<TableEntry>(new TableEntryList(), new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetCodeTableEntriesByName(token, context, reqParams, table_name);
            });
        }

        /// <summary>
        /// Gets a collection of objects contained in a static code table.
        /// </summary>
        /// <remarks>The screen ID is DEC6000: Table Maintenance, as identified by Education Edge.</remarks>
        /// <param name="table_number">The number identifying the table.</param>
        /// <returns>A collection containing all of the values of the static code table.</returns>
        [HttpGet]
        [Route("static_code_tables/{table_number:int}", Name = "GetStaticTableEntries")]
        public HttpResponseMessage GetStaticCodeTableEntries(int table_number)
        {
            // The table ID is set on the list here too, so static and regular table responses
            // carry it the same way.
            TableEntryList entryList = new TableEntryList();
            entryList.CodeTableID = table_number;

            // This call uses the ProcessRequest overload without the boolean argument, unlike most
            // endpoints here. Adding or removing that argument changes which overload runs.
            return ProcessRequest<TableEntry>(entryList, new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetStaticCodeTableEntries(token, context, reqParams, table_number);
            });
        }

        /// <summary>
        /// Gets the collection of SSO settings.
        /// </summary>
        /// <remarks>The screen ID is DEC2500: Enhanced Security, as identified by Education Edge.</remarks>
        /// <param name="sign_on_system">The sign-on system the settings apply to.</param>
        /// <returns>A collection of SSO settings.</returns>
        [HttpGet]
        [Route("sso_settings/{sign_on_system:int}", Name = "GetSSOSettings")]
        public HttpResponseMessage GetSSOSettings(int sign_on_system)
        {
            return (ProcessRequest<SSOSetting>(new SSOSettingList(), new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetSSOSettings(token, context, reqParams, sign_on_system);
            }));
        }

        /// <summary>
        /// Post an SSO setting to Education Edge.
        /// </summary>
        /// <param name="ssoSettings">An object of SSOSettingList.</param>
        /// <returns>A response with an SSOSettingList and ErrorMessages.</returns>
        [HttpPost]
        [Route("sso_settings", Name = "PostSSOSettings")]
        public HttpResponseMessage PostSSOSettings(SSOSettingList ssoSettings)
        {
            // Web API model binding yields null when the body cannot be deserialized into an
            // SSOSettingList. The request is rejected with 400 before any token is obtained.
            if (ssoSettings == null)
            {
                return new HttpResponseMessage { ReasonPhrase = "Object was not serializable into an SSOSettingList.", StatusCode = System.Net.HttpStatusCode.BadRequest };
            }

            // The posted list itself is passed as the response container, and its Items are
            // replaced by what the facade returns.
            return (ProcessRequest<SSOSetting>(ssoSettings, new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.PostSSOSettings(token, context, reqParams, ssoSettings);
            }));
        }

        /// <summary>
        /// Delete an SSO setting in Education Edge.
        /// </summary>
        /// <remarks>The screen ID is DEC2500: Enhanced Security, as identified by Education Edge.</remarks>
        /// <param name="ea7_sso_setting_id">The SSO setting record ID.</param>
        /// <returns>Nothing.</returns>
        [HttpDelete]
        [Route("sso_settings/{ea7_sso_setting_id:int}", Name = "DeleteSSOSetting")]
        public void DeleteSSOSetting(int ea7_sso_setting_id)
        {
            // The method returns void, so Web API answers with an empty success response whatever
            // ProcessRequest produces. Its return value is discarded.
            ProcessRequest<SSOSetting>(new SSOSettingList(), new Eltelix.WebServices.EE.Adapter.TokenAuth.EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                CustomFacade.DeleteSSOSetting(token, context, reqParams, ea7_sso_setting_id);
            });
        }
    }
}
