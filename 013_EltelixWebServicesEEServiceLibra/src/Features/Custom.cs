using System.Reflection;
using Eltelix.WebServices.ServiceComponents;
using Eltelix.WebServices.CommonComponents;
using System.Web.Http;
using Eltelix.WebServices.ServiceLibrary.WebApi;

namespace Eltelix.WebServices.EE.ServiceLibrary.Features
{
    /// <summary>
    /// An extension of ServiceFeatureBase that adds the
    /// extra web presence through ASP.NET Web API.
    /// You can customize routing and other features of ASP.NET here.
    /// </summary>
    public class Custom : ServiceFeatureBase
    {
        #region ServiceFeatureBase overrides
        public override Application Application
        {
            get { return Application.EducationEdge; }
        }

        public override bool Enabled
        {
            get { return true; }
        }

        public override string Name
        {
            get { return "Education Edge Partner Access"; }
        }

        public override void Start()
        {
            base.Start();
        }

        public override void Stop()
        {
            base.Stop();
        }

        protected override void SetConfiguration( ref HttpConfiguration webApiConfig )
        {
            base.SetConfiguration( ref webApiConfig );
            HelpPageConfig.Register( webApiConfig );
            webApiConfig.MapHttpAttributeRoutes();

        }

        public override System.Version Version
        {
            get { return Assembly.GetExecutingAssembly().GetName().Version; }
        }

        /// <summary>
        /// This is the extension used when checking localhost
        /// </summary>
        public override string LocalhostExtension
        {
            get { return "EECustomService"; }
        }

        public override string ServiceBusIssuer
        {
            get { return "owner"; }
        }

        public override string ServiceBusKey
        {
            get
            {
                switch ( CurrentEnvironment )
                {
                    case Environment.QA:
                        return "<SERVICE_BUS_KEY_QA>"; //EE custom service for QA only

                    case Environment.TestEnvironment:
                        return "<SERVICE_BUS_KEY_TE>"; //EE custom service for TE only

                    default:
                        return "<SERVICE_BUS_KEY>";
                }
           }
        }

        #endregion
    }
}
