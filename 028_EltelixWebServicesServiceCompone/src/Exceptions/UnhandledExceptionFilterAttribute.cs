using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Net;
using System.Net.Http;
using System.Runtime.ExceptionServices;
using System.Web.Http;
using System.Web.Http.Filters;

namespace Eltelix.WebServices.ServiceComponents.Exceptions
{
    /// <summary>
    /// UnhandledExceptionFilterAttribute class will trap any 
    /// exceptions that occur within your web api and return them as 
    /// formatted messages
    /// </summary>
    public class UnhandledExceptionFilterAttribute : ExceptionFilterAttribute
    {
        /// <summary>
        /// Maps an exception type to an optional fixed status and the function that builds the
        /// response.
        /// </summary>
        private readonly ConcurrentDictionary<Type, Tuple<HttpStatusCode?, Func<Exception, HttpRequestMessage, HttpResponseMessage>>> _filterHandlers =
          new ConcurrentDictionary<Type, Tuple<HttpStatusCode?, Func<Exception, HttpRequestMessage, HttpResponseMessage>>>();

        /// <summary>
        /// Creates a filter with no registered exception handlers.
        /// </summary>
        public UnhandledExceptionFilterAttribute()
        {
        }

        /// <summary>
        /// Override of ExceptionFilterAttribute virtual method
        /// </summary>
        /// <param name="actionExecutedContext"></param>
        public override void OnException(HttpActionExecutedContext actionExecutedContext)
        {
            // Nothing to translate without an exception; the response is left as the action
            // produced it.
            if (actionExecutedContext == null || actionExecutedContext.Exception == null) return;

            // Handle exception
            var exceptionType = actionExecutedContext.Exception.GetType();

            Tuple<HttpStatusCode?, Func<Exception, HttpRequestMessage, HttpResponseMessage>> handler = null;
            if (Handlers.TryGetValue(exceptionType, out handler))
            {
                var statusCode = handler.Item1;
                var handlerFunc = handler.Item2;

                // The handler receives the innermost exception, while the lookup above used the
                // outer exception's type.
                var response = handlerFunc(actionExecutedContext.Exception.GetBaseException(), actionExecutedContext.Request);
                // A registered fixed status overrides whatever status the handler function set.
                if (statusCode.HasValue) { response.StatusCode = statusCode.Value; }

                actionExecutedContext.Response = response;
            }
            else
            {
                // Unregistered types become 500 with the innermost exception's message.
                actionExecutedContext.Response = DefaultHandler(actionExecutedContext.Exception.GetBaseException(), actionExecutedContext.Request);
            }


        }

        protected ConcurrentDictionary<Type, Tuple<HttpStatusCode?, Func<Exception, HttpRequestMessage, HttpResponseMessage>>> Handlers { get { return _filterHandlers; } }

        /// <summary>
        /// Registers a status code to be used as the response status
        /// for the exception type across all requests.
        /// </summary>
        /// <typeparam name="TException">The exception type to handle</typeparam>
        /// <param name="statusCode">The status code to use in responses</param>
        /// <returns>The current instance of ExceptionFilterAttribute</returns>
        public UnhandledExceptionFilterAttribute Register<TException>(HttpStatusCode statusCode) where TException : Exception
        {
            Type exType = typeof(TException);

            var value = new Tuple<HttpStatusCode?, Func<Exception, HttpRequestMessage, HttpResponseMessage>>(statusCode, DefaultHandler);

            // Registering a type again replaces the earlier entry, so the last registration wins.
            if (!Handlers.TryAdd(exType, value))
            {
                Tuple<HttpStatusCode?, Func<Exception, HttpRequestMessage, HttpResponseMessage>> throwaway;
                // If another thread removed the entry between the two calls, the new value is not
                // added.
                if (Handlers.TryRemove(exType, out throwaway))
                {
                    Handlers.TryAdd(exType, value);
                }
            }

            return this;
        }

        /// <summary>
        /// Registers a handler that builds the response
        /// for the exception type across all requests.
        /// </summary>
        /// <typeparam name="TException">The exception type to handle</typeparam>
        /// <param name="handler">The function that creates the response</param>
        /// <returns>The current instance of ExceptionFilterAttribute</returns>
        public UnhandledExceptionFilterAttribute Register<TException>(Func<Exception, HttpRequestMessage, HttpResponseMessage> handler) where TException : Exception
        {
            // A handler is required here; status-only mappings use the other overload.
            if (handler == null) { throw new ArgumentNullException("handler"); }

            Type exType = typeof(TException);

            // A null status means the handler's own status code is kept.
            var value = new Tuple<HttpStatusCode?, Func<Exception, HttpRequestMessage, HttpResponseMessage>>(null, handler);

            if (!Handlers.TryAdd(exType, value))
            {
                Tuple<HttpStatusCode?, Func<Exception, HttpRequestMessage, HttpResponseMessage>> throwaway;
                if (Handlers.TryRemove(exType, out throwaway))
                {
                    Handlers.TryAdd(exType, value);
                }
            }

            return this;
        }

        public UnhandledExceptionFilterAttribute Unregister<TException>() where TException : Exception
        {
            Tuple<HttpStatusCode?, Func<Exception, HttpRequestMessage, HttpResponseMessage>> throwaway;
            Handlers.TryRemove(typeof(TException), out throwaway);

            return this;
        }

        private static readonly Func<Exception, HttpRequestMessage, HttpResponseMessage> DefaultHandler = (exception, request) =>
        {
            // Create message containing exception message only, no stack trace.
            if (exception == null) { return null; }
            // Only the message goes into the error response, not the stack trace.
            return request.CreateErrorResponse(HttpStatusCode.InternalServerError, exception.Message, exception);
        };
    }
}
