/*
 * Exposes a base for Web API controllers that sends every request's work through one process-wide
 * lock, either on the request thread or on a new single-threaded-apartment (STA) thread.
 * AuthenticateToken and ProcessRequest both first read the query string into a per-instance
 * QParams, then check the cached ForceSTA setting to choose a path. They then build an AccessToken
 * and RequestParameters and invoke the caller's delegate. Any exception thrown on the worker
 * thread is captured and rethrown on the request thread. The result is returned as a 200 response.
 */
using System;
using System.Configuration;
using System.Diagnostics;
using System.Net;
using System.Net.Http;
using System.Threading;
using System.Web;
using System.Web.Http;
using Eltelix.Mobile.Common.Caching;
using Eltelix.WebServices.EE.Adapter;
using Eltelix.WebServices.EE.Adapter.Custom;
using Eltelix.WebServices.EE.Adapter.TokenAuth;
using Eltelix.WebServices.ServiceComponents.DTO;
using Eltelix.WebServices.ServiceComponents.I;

namespace Eltelix.WebServices.EE.ServiceLibrary
{
    public abstract class ControllerBase : ApiController
    {
        #region Delegates

        /// <summary>
        /// Callback that performs authentication and returns the token to send back to the client.
        /// </summary>
        protected delegate AccessToken Authenticator(AccessToken token, CallerContext context, RequestParameters reqParams);

        /// <summary>
        /// Callback that fills the supplied response collection, typically by assigning its Items.
        /// </summary>
        protected delegate void RequestProcessor<T>(AccessToken token, CallerContext context, RequestParameters reqParams,
            IWapiCollection<T> response) where T : IWapiItem;

        #endregion Delegates

        /// <summary>
        /// Per-instance id taken from the shared counter. It is copied into AccessToken.RequestID
        /// and into worker thread names.
        /// </summary>
        protected long _thisRequestId;
        /// <summary>
        /// Static, so it counts every controller instance in the process. The first instance gets
        /// 1, the next 2, and so on.
        /// </summary>
        private static long _requestCount;

        public long RequestId => _thisRequestId;

        private readonly QParams _qParams = new QParams();
        /// <summary>
        /// Static lock shared by every derived controller, so delegate calls from all requests run
        /// one at a time.
        /// </summary>
        private static readonly Object _comLock = new Object();

        protected ControllerBase()
        {
            // Interlocked.Increment keeps ids distinct when instances are created concurrently.
            _thisRequestId = Interlocked.Increment(ref _requestCount);
        }

        protected HttpResponseMessage AuthenticateToken(AccessToken t, IAccessTokenProvider tokenProvider,
            Authenticator authenticator)
        {
            // Must run first because the token, filter and paging values below are read from
            // _qParams.
            HandleCommonQueryStringParams();
            var staOn = true;

            //check web.config to see if we need to use STA = true
            var cacheItem = Cache.Get<bool?>("forceSTA");
            // A null cached value means the setting has not been read yet. The setting counts as
            // on only for a case-insensitive "true"; a missing or other value gives false, and the
            // parsed bool is stored with Cache.Add.
            if (cacheItem == null)
            {
                cacheItem = false;
                var forceSTAString = ConfigurationManager.AppSettings["ForceSTA"];
                if (!string.IsNullOrEmpty(forceSTAString) && forceSTAString.Equals("true", StringComparison.OrdinalIgnoreCase))
                {
                    cacheItem = true;
                }
                Cache.Add("forceSTA", cacheItem.Value);
            }

            // With ForceSTA on, authentication takes the STA thread path instead of running on the
            // request thread.
            if (cacheItem.Value)
            {
                staOn = false;
            }

            t.RequestID = RequestId;
            // A token already set by the caller takes precedence over the query-string token.
            t.Token = t.Token ?? _qParams.Token;
            t.TokenProvider = tokenProvider;
            t.RequestContext = RequestContext;
            var context = CallerContext.CustomContext;
            // NonCom is always true for authentication, whichever path runs.
            var reqParams = new RequestParameters() { NonCom = true };

            if (staOn)
            {
                lock (_comLock)
                {
                    t = authenticator(t, context, reqParams);
                }
            }
            else
            {
                //ForceSTA is on, so run the call on a dedicated STA thread
                Exception lastException = null;
                // The lambda assigns the captured t, so the authenticated token is visible after
                // Join.
                var authT = new Thread(
                    () =>
                    {
                        try
                        {
                            t = authenticator(t, context, reqParams);
                        }
                        catch (Exception e)
                        {
                            lastException = e;
                        }
                    });

                // The apartment state has to be set before Start.
                authT.SetApartmentState(ApartmentState.STA);
                authT.Name = "SolroBex_Auth_" + RequestId;
                // Start and Join both happen inside the lock, so the request thread blocks until
                // the worker finishes and other requests wait for it.
                lock (_comLock)
                {
                    authT.Start();
                    authT.Join();
                }
                // Reports the worker's failure on the request thread, where the caller can handle
                // it.
                if (lastException != null)
                    throw lastException;
            }
            return Request.CreateResponse(HttpStatusCode.OK, t);
        }

        /// <summary>
        /// Passes nonCom = false, so these requests run on an STA thread.
        /// </summary>
        protected HttpResponseMessage ProcessRequest<T>(IWapiCollection<T> response, IAccessTokenProvider tokenProvider,
            RequestProcessor<T> processor)
            where T : IWapiItem
        {
            return ProcessRequest(response, tokenProvider, false, processor);
        }

        protected HttpResponseMessage ProcessRequest<T>(IWapiCollection<T> response, IAccessTokenProvider tokenProvider,
            bool nonCom, RequestProcessor<T> processor) where T : IWapiItem
        {
            HandleCommonQueryStringParams();
            var staOn = true;

            //check web.config to see if we need to use STA = true
            var cacheItem = Cache.Get<bool?>("forceSTA");
            if (cacheItem == null)
            {
                cacheItem = false;
                var forceSTAString = ConfigurationManager.AppSettings["ForceSTA"];
                if (!string.IsNullOrEmpty(forceSTAString) && forceSTAString.Equals("true", StringComparison.OrdinalIgnoreCase))
                {
                    cacheItem = true;
                }
                Cache.Add("forceSTA", cacheItem.Value);
            }
            
            // ForceSTA overrides a caller's nonCom = true and forces the STA thread path.
            if (cacheItem.Value)
            {
                nonCom = false;
            }

            var token = new AccessToken
            {
                RequestID = RequestId,
                Token = _qParams.Token,
                TokenProvider = tokenProvider,
                RequestContext = RequestContext
            };
            var context = CallerContext.CustomContext;
            var reqParams = new RequestParameters() { NonCom = nonCom };

            // Forwards the parsed filter, bio, on-campus and paging values. Pages and sizes are 0
            // when absent or not numeric.
            reqParams.SetFilter(_qParams.Filter, _qParams.ShowBio, _qParams.OnCampusOnly, _qParams.PageRequested, _qParams.RecordsPerPage);
            Exception lastException = null;
            // When nonCom is true, the delegate runs on the request thread while the lock is held.
            if (nonCom)
            {
                // self explanatory, makes sure all non multithreaded calls are synchronous across all requests
                lock (_comLock)
                {
                    processor(token, context, reqParams, response);
                }
            }
            else
            {
                //run the call on a dedicated STA thread
                var t = new Thread(
                    () =>
                    {
                        try
                        {
                            processor(token, context, reqParams, response);
                        }
                        catch (Exception e)
                        {
                            lastException = e;
                        }
                    });
                t.SetApartmentState(ApartmentState.STA);
                t.Name = "SolroBex_Proc_" + RequestId;
                // Same pattern as in AuthenticateToken: the worker's whole run happens under the
                // shared lock.
                lock (_comLock)
                {
                    t.Start();
                    t.Join();
                }
                if (lastException != null)
                    throw lastException;
            }

            IWapiItem dummy = null;
            // Runs only after the processor has filled the response. It is given the controller's
            // UrlHelper and a null item reference.
            response.CreateHypermedia(Url, ref dummy); // create Hypermedia!

            return Request.CreateResponse(HttpStatusCode.OK, response);
        }

        #region Helper methods

        /// <summary>
        /// Adds 1 to skip this method's own frame, so position 0 names the immediate caller.
        /// </summary>
        private string GetMethodName(int position)
        {
            var stackTrace = new StackTrace();
            //Method position index 0
            var method = stackTrace.GetFrame(position + 1).GetMethod();
            return method.Name;
        }


        /// <summary>
        /// Keys are matched by their exact spelling, so "Page" or "PerPage" are ignored. For
        /// example, ?page=2&amp;perpage=abc&amp;token= x  sets PageRequested to 2, leaves
        /// RecordsPerPage at its previous value (0 by default) and sets Token to "x".
        /// </summary>
        private void HandleCommonQueryStringParams()
        {
            var queryString = HttpUtility.ParseQueryString(Request.RequestUri.Query);
            int val;
            foreach (string key in queryString)
            {
                switch (key)
                {
                    case "page":
                        if (int.TryParse(queryString[key], out val))
                        {
                            _qParams.PageRequested = val;
                        }
                        break;
                    case "perpage":
                        if (int.TryParse(queryString[key], out val))
                        {
                            _qParams.RecordsPerPage = val;
                        }
                        break;
                    case "tag":
                        _qParams.Tag = queryString[key];
                        break;
                    case "token":
                        // String values are trimmed, and a key whose value is null stores an empty
                        // string.
                        _qParams.Token = queryString[key] != null ? queryString[key].Trim() : string.Empty;
                        break;
                    case "filter":
                        _qParams.Filter = queryString[key] != null ? queryString[key].Trim() : string.Empty;
                        break;
                    case "showBio":
                        _qParams.ShowBio = queryString[key] != null ? queryString[key].Trim() : string.Empty;
                        break;
                    case "onCampusOnly":
                        _qParams.OnCampusOnly = queryString[key] != null ? queryString[key].Trim() : string.Empty;
                        break;
                }
            }
        }

        #endregion

        /// <summary>
        /// Reads _qParams.Token, which is set only after HandleCommonQueryStringParams has run
        /// inside AuthenticateToken or ProcessRequest. Called before then, it yields a token whose
        /// Token is null.
        /// </summary>
        protected AccessToken InitializeToken()
        {
            return new AccessToken() { Token = _qParams.Token };
        }
    }

    /// <summary>
    /// Holds query-string values for one controller instance. The ints stay 0 and the strings null
    /// until a matching key is seen.
    /// </summary>
    internal class QParams
    {
        internal int PageRequested;
        internal int RecordsPerPage;
        internal string Tag;
        internal string Token;
        internal string Filter;
        internal string ShowBio;
        internal string OnCampusOnly;
    }
}
