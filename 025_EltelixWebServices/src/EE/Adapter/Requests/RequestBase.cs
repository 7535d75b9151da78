/*
 * Base for adapter requests that read EE data. It owns the per-request EEContext and a lazily
 * created code tables COM server, and frees both on dispose. Construction reads the record limit
 * from configuration, forces the EEContext to exist, checks the caller's database key and clears
 * expired cache rows; if any of that fails, it disposes everything and rethrows. Derived requests
 * use the helpers to convert values and to fill lists from SQL readers up to a limit.
 */
using Eltelix.PIA.FE7.AFNInterfaces;
using Eltelix.PIA.FE7.AFNLibB;
using Eltelix.WebServices.Common;
using Eltelix.WebServices.CommonComponents;
using Eltelix.WebServices.CommonComponents.Logging;
using Eltelix.WebServices.ServiceComponents.Exceptions;
using Eltelix.WebServices.ServiceComponents.I;
using System;
using System.Configuration;

namespace Eltelix.WebServices.EE.Adapter.Requests
{
    internal abstract class RequestBase : IDisposable
    {
        protected int MaxNumberOfRecords { get; set; }

        /// <summary>
        /// Read from the access token's request context on every access.
        /// </summary>
        protected System.Web.Http.Routing.UrlHelper UrlHelper
        {
            get
            {
                return this._credentials.AccessToken.RequestContext.Url;
            }
        }

        internal RequestBase(ContextCredentials credentials)
        {
            
            try
            {
                this._credentials = credentials;

                int maxRecords;
                // A missing, unparsable, zero or negative MaxRecords setting falls back to 500.
                int.TryParse(ConfigurationManager.AppSettings["MaxRecords"], out maxRecords);
                this.MaxNumberOfRecords = maxRecords > 0 ? maxRecords : 500;

                // Reading EEContext creates it through the lazy getter. This null check therefore
                // only catches an override that returns null.
                if (this.EEContext == null)
                    throw new ApiInitializationException();

                // Authentication runs before ClearExpiredCacheItems, so a caller with a wrong key
                // never reaches the cache.
                this.AuthenticateDB();
                this.EEContext.ClearExpiredCacheItems();
            }
            catch (Exception)
            {
                // A throwing constructor leaves the caller no object to dispose, so partly created
                // resources are freed here. Errors from this cleanup are swallowed so that the
                // original exception is the one rethrown.
                try { this.Dispose(); }
                catch (Exception) { }
                throw;
            }
        }

        protected void AuthenticateDB()
        {
            var validateKey = ConfigurationManager.AppSettings["ValidateKey"];
            // The check is skipped only when ValidateKey equals False, ignoring case. A missing
            // setting or any other value enforces it.
            if (string.IsNullOrEmpty(validateKey) || !validateKey.Equals("False", System.StringComparison.OrdinalIgnoreCase))
            {
                var dbKey = "";
                if (this.EEContext.CachedSettings.AppSettingsExist(this._credentials.CallerContext.Application))
                {
                    dbKey = this.EEContext.CachedSettings.GetAppSettings(this._credentials.CallerContext.Application).Key;
                }

                // Keys are compared ignoring case. An application with no stored settings leaves
                // dbKey empty, so it always fails.
                if (string.IsNullOrEmpty(dbKey) || !dbKey.Equals(this._credentials.AccessToken.DatabaseKey, System.StringComparison.OrdinalIgnoreCase))
                {

                    throw new InvalidCredentialsException("Invalid database key.  Please contact your administrator to sync the database in Web Services.");
                }
            }
        }

        protected virtual EEContext EEContext
        {
            get
            {
                if (_eeContext == null)
                {
                    _eeContext = new EEContext(_credentials);
                }
                return _eeContext;
            }
        }
        private EEContext _eeContext;

        protected CCodeTablesServer CodeTablesServer
        {
            get
            {
                if (_codeTablesServer == null && this.EEContext != null)
                {
                    var sessionContext = this.EEContext.SessionContext;
                    _codeTablesServer = ComHelper.CreateInSameApartment<CCodeTablesServer>(sessionContext, ComHelper.ProgId.CCodeTablesServer);
                    // Init takes the session context by ref, as the COM interface requires. The
                    // server is created once per request and reused until dispose.
                    _codeTablesServer.Init(ref sessionContext);
                }
                return _codeTablesServer;
            }
        }

        private CCodeTablesServer _codeTablesServer;

        protected string ReturnNullForBlankString(string value)
        {
            if (!string.IsNullOrEmpty(value)) { return value; }
            return null;
        }

        /// <summary>
        /// EE stores true as -1. Zero and every other value become null rather than false, so only
        /// true values are emitted.
        /// </summary>
        protected bool? ReturnBoolOnlyIfTrue(short value)
        {
            if (value == -1)
            {
                return true;
            }
            return null;
        }

        protected T ConvertValue<T>(object value)
        {
            return value.ConvertValueWapi<T>();
        }

        /// <summary>
        /// A limit of 0 means no limit. Items for which populateFromReader returns null are skipped
        /// and not counted, so with limit 2 reading goes on past null items until two items are
        /// added.
        /// </summary>
        protected void PopulateListFromSql<T>(System.Data.SqlClient.SqlCommand cmd, System.Collections.Generic.IList<T> list, int limit, Func<System.Data.SqlClient.SqlDataReader, T> populateFromReader)
        {
            using (System.Data.SqlClient.SqlDataReader reader = cmd.ExecuteReader())
            {
                int readIndex = 0;
                while (reader.Read() && (readIndex < limit || limit == 0))
                {
                    T item = populateFromReader.Invoke(reader);
                    if (item != null)
                    {
                        list.Add(item);
                        readIndex++;
                    }
                }
            }
        }

        #region Disposable

        private void Dispose(bool freeManagedObjectsAlso)
        {
            // The log entry is written before the disposed check, so it also appears on repeated
            // calls.
            Log.AddEntry((freeManagedObjectsAlso ? string.Format("Manually disposing request {0}.", this._credentials.AccessToken.RequestID) : string.Format("System cleaning up request {0}.", this._credentials.AccessToken.RequestID)));
            if (_disposed)
                return;

            try
            {
                // The COM server is closed and released in both the manual and the finalizer path.
                // If CloseDown throws, the failure is logged as a warning and the field stays set.
                if (_codeTablesServer != null)
                {
                    try
                    {
                        _codeTablesServer.CloseDown();
                        ComHelper.ReleaseComObject(_codeTablesServer);
                        _codeTablesServer = null;
                    }
                    catch (Exception ex)
                    {
                        Log.AddEntry(string.Format("Unable to CloseDown CodeTableServer{0}{1}", System.Environment.NewLine, ex.StackTrace), LogLevel.Warning);
                    }
                }

                // The EEContext is a managed object, so it is disposed only through Dispose and
                // never from the finalizer.
                if (freeManagedObjectsAlso)
                {
                    if (_eeContext != null)
                    {
                        _eeContext.Dispose();
                        _eeContext = null;
                    }
                }
            }
            finally
            {
                // Set in finally so that a failure during cleanup still marks the object as
                // disposed, and cleanup is not attempted again.
                _disposed = true;
            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        ~RequestBase()
        {
            Dispose(false);
        }

        private bool _disposed = false;
        protected readonly ContextCredentials _credentials;

        #endregion Disposable
    }
}
