using System;
using System.Data.SqlClient;
using System.Net;
using System.Security;
using System.Web;
using System.Web.Http;
using System.Net.Http;
using System.Web.Http.Filters;

namespace Eltelix.WebServices.ServiceComponents.Exceptions
{
    /// <summary>
    /// Class providing functionality for handling unhandled exceptions thrown by the service implementations
    /// </summary>
    public class ExceptionHandling
    {
        /// <summary>
        /// Adds unhandled exception filters to an HttpConfiguration object
        /// </summary>
        /// <param name="webApiConfig">The HttpConfiguration to add the filters to</param>
        public static void AddFilters(HttpConfiguration webApiConfig)
        {
            // Handlers are looked up by the exact runtime type, so a subclass of a registered
            // exception falls through to the 500 default.
            webApiConfig.Filters.Add(new UnhandledExceptionFilterAttribute()

                //Returns an InvalidCredentialsException thrown by the RESTApiSession class as HTTP Status Code 401 Unauthorized
                //This results in a prompt for authentication from the applicable clients
                .Register<InvalidCredentialsException>((exception, request) =>
                {
                    // The filter passes the base exception, so this cast only sees
                    // InvalidCredentialsException when it is the innermost exception.
                    var detailedException = exception as InvalidCredentialsException;
                    string message;

                    // The supervisor check wins over the lockout check when both flags are set.
                    if (detailedException.IsSupervisor)
                    {
                        message = "Supervisor accounts are disabled for mobile devices.";
                    }
                    else if (detailedException.IsAccountLockedOut)
                    {
                        message = "Your account is currently locked. Contact your supervisor to reset your account.";
                    }
                    else
                    {
                        message = detailedException.Message;
                    }

                    return request.CreateErrorResponse(HttpStatusCode.Unauthorized
                        , message
                        , exception);
                })

                //Returns a RecordNotFoundException thrown by the GetEquals implementation as HTTP Status Code 404 Not Found
                .Register<RecordNotFoundException>(HttpStatusCode.NotFound) 

                //Returns a SecurityException thrown by some tables as HTTP Status Code 403 Forbidden
                .Register<SecurityException>(HttpStatusCode.Forbidden)

                //Returns an HttpException thrown for a number of reasons as HTTP Status Code 400 Bad Request
                .Register<HttpException>(HttpStatusCode.BadRequest)

                //Returns a SqlException thrown for the following DB errors as follows
                //1) 14262 (Missing execute permissions due to missing access rights) as HTTP Status Code NotFound (404)
                //2) All others as HTTP Status Code 400 BadRequest
                .Register<SqlException>((exception, request) =>
                {
                    var detailedException = exception as SqlException;
                    // Newlines are stripped so the message stays on one line in the error body.
                    var message = detailedException.Message.Replace(Environment.NewLine, string.Empty);

                    switch (detailedException.Number)
                    {
                            //missing execute permissions
                            //don't need the standard message - details are more helpful
                        case 14262:
                            // Error 14262 is reported as 404 with the database's own text, since
                            // its details say more than a generic message.
                            return request.CreateErrorResponse(HttpStatusCode.NotFound
                                                                , message, exception);
                        default:
                            return request.CreateErrorResponse(HttpStatusCode.BadRequest
                                                                , message, exception);
                    }
                })
            );
        }

    }
}
