using System;
using System.Net.Http;
using System.Threading;
using Eltelix.WebServices.CommonComponents.Logging;


namespace Eltelix.WebServices.ServiceComponents.Handlers
{
    /// <summary>
    /// Logs each request's path with a timestamp on the way in, and its status code on the way out.
    /// </summary>
    internal class LoggingHandler : MessageProcessingHandler
    {
        ///Log message when message is received from client.
        private readonly string StartMethodLogMessage = "Start processing URI:{0}  TIME:{1}";

        ///Log message when message is sent to client.
        private readonly string EndMethodLogMessage = "Finished processing URI: {0}  Return status CODE: {1}  TIME: {2}";

        /// <summary>
        /// Logs start of request with relavent data.
        /// </summary>
        /// <param name="request"><see cref="HttpRequestMessage"/></param>
        /// <param name="cancellationToken"> Cancellation token.</param>
        /// <returns>The unchanged request.</returns>
        protected override HttpRequestMessage ProcessRequest(HttpRequestMessage request, CancellationToken cancellationToken)
        {
            // The level check skips formatting the message when Info entries would not be written.
            if (Log.LogLevel >= LogLevel.Info)
            {
                // Only the path is logged; the query string is left out.
                Log.AddEntry(string.Format(StartMethodLogMessage, request.RequestUri.AbsolutePath, DateTime.Now), LogLevel.Info);
            }
            return request;
        }

        /// <summary>
        /// Logs end of request and prepares response to be send to client.
        /// </summary>
        /// <param name="response"><see cref="HttpResponseMessage"/></param>
        /// <param name="cancellationToken">Cancellation token.</param>
        /// <returns>The unchanged response.</returns>
        protected override HttpResponseMessage ProcessResponse(HttpResponseMessage response, CancellationToken cancellationToken)
        {
            if (Log.LogLevel >= LogLevel.Info)
            {
                // Uses the request attached to the response; a response without a RequestMessage
                // would throw here.
                Log.AddEntry(string.Format(EndMethodLogMessage, response.RequestMessage.RequestUri.AbsolutePath, response.StatusCode, DateTime.Now), LogLevel.Info);
            }

            return response;
        }
    }
}
