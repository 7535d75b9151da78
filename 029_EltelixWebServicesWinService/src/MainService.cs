using System;
using System.Collections.Generic;
using System.Configuration;
using System.Diagnostics;
using System.Linq;
using System.ServiceProcess;
using System.Text;
using System.Reflection;

using Eltelix.WebServices.CommonComponents.Logging;
using Eltelix.WebServices.CommonComponents.Extensibility;

using Castle.Windsor;

namespace Eltelix.WebServices.WinService
{
    /// <summary>
    /// The actual windows service.  If ran in interactive mode, Main() will function properly.
    /// If ran as a service, the OnStart() event will be fired upon service start, and, in turn, 
    /// the corresponding feature service's start method will be invoked.
    /// </summary>
    public class MainService : ServiceBase
    {
        private List<IServiceFeature> features;
        private IServiceFeature myFeature;
        private System.ComponentModel.IContainer components;
        private List<MainService> hostServices = new List<MainService>();

        /// <summary>
        /// Constructor that instantiates our feature list and AppDomain objects which will enable
        /// us to run multiple instances of windows services inside our windows service extensibility
        /// platform
        /// </summary>
        public MainService()
        {
            // Any failure here is logged and swallowed, so the service still starts; it just hosts
            // only the features created before the failure, possibly none.
            try
            {
                //Resolve our features to start up
                WindsorContainer container = new WindsorContainer();
                // Windsor runs every installer in this assembly, which includes
                // ServiceFeatureInstaller; that is where the feature types get registered.
                container.Install(Castle.Windsor.Installer.FromAssembly.This());

                // Disabled features are resolved along with the rest, but only the enabled ones
                // get a domain further down.
                features = container.ResolveAll<IServiceFeature>().ToList();

                foreach (IServiceFeature feature in features.Where(f => f.Enabled))
                {

                    //Create an AppDomain for each feature type
                    AppDomain domain = AppDomain.CreateDomain(feature.GetType().FullName);

                    //Create MainService instances inside each AppDomain
                    object myObjectFromOtherAppDomain = domain.CreateInstanceFromAndUnwrap(Assembly.GetExecutingAssembly().CodeBase,
                        this.GetType().FullName, false, BindingFlags.Default, null, new object[] { feature.GetType() }, null, null);

                    //Keep a collection of service features
                    hostServices.Add((MainService)myObjectFromOtherAppDomain);
                }
            }
            catch (Exception ex)
            {
                // Only the top-level message is logged; inner exceptions and stack traces are
                // dropped.
                Log.AddEntry(ex.Message, LogLevel.Error);
            }
        }

        /// <summary>
        /// Gets the name of the Windows service we should be running.
        /// </summary>
        internal static string WindowsServiceName
        {
            get
            {
                // This default is used when the setting is missing or the configuration file
                // cannot be read.
                string serviceName = "Eltelix Web Services 2.0";

                try
                {
                    //Get our application's config file
                    string assemblyPath = new Uri(Assembly.GetExecutingAssembly().GetName().CodeBase).LocalPath;
                    // The configuration read is the one belonging to this assembly's file. The
                    // installer also calls this property while running in another process, so the
                    // current process's config cannot be relied on.
                    System.Configuration.Configuration configFile = ConfigurationManager.OpenExeConfiguration(assemblyPath);

                    AppSettingsSection section = configFile.AppSettings;

                    if (section.Settings["WindowsServiceName"] != null)
                    {
                        serviceName = section.Settings["WindowsServiceName"].Value;
                    }
                }
                catch (Exception ex)
                {
                    // A failed read is logged only at Debug level and the default name is kept.
                    Log.AddEntry(ex.Message, LogLevel.Debug);
                }
                
                return serviceName;
            }
        }

        /// <summary>
        /// Console start: an interactive session, or the --console switch (Mono's
        /// Environment.UserInteractive is always False).
        /// </summary>
        internal static bool Interactive
        {
            get { return Environment.UserInteractive || Environment.GetCommandLineArgs().Contains("--console"); }
        }

        public static void Main()
        {
            MainService service = new MainService();
            // When run from a console the code skips the service control manager; pressing Enter
            // triggers the stop.
            if(Interactive)
            {
                Log.LogLevel = LogLevel.Debug;
                service.OnStart(null);
                Log.AddEntry(String.Format("Started {0} feature(s). Press Enter to stop.", service.hostServices.Count), LogLevel.Core);

                Console.ReadLine();
                service.OnStop();
                Log.AddEntry("Stopped.", LogLevel.Core);
            }
            else
            {
                ServiceBase.Run(service);
            }
        }

        protected override void OnStart(string[] args)
        {
            // Each call crosses into that feature's own domain through a proxy, so a feature that
            // fails to start is logged over there and does not stop the rest from starting.
            foreach (MainService hostService in hostServices)
            {
                //Invoke the 'Start' method from each service feature
                hostService.StartService();
            }
        }

        protected override void OnStop()
        {
            foreach (MainService hostService in hostServices)
            {
                // Each feature gets its own try, so one that fails to stop does not prevent the
                // others from being stopped and unloaded.
                try
                {
                    //Invoke the 'Stop' method from each service feature
                    AppDomain appDomain = hostService.AppDomain;

                    // The feature has to stop before its domain is unloaded. If StopService
                    // throws, the unload is skipped and that domain stays loaded.
                    hostService.StopService();

                    AppDomain.Unload(appDomain);
                }
                catch (Exception ex)
                {
                    Log.AddEntry(ex.Message, LogLevel.Warn);
                }
            }
        }

        /// <summary>
        /// A read-only reference to instance of the current AppDomain
        /// </summary>
        public AppDomain AppDomain
        {
            // On a proxy this evaluates inside the remote domain, which gives the caller that
            // feature's domain and not its own.
            get { return AppDomain.CurrentDomain; }
        }

        /// <summary>
        /// This constructor takes a type paramater that will have bits that must run on the windows
        /// service
        /// </summary>
        /// <param name="featureType"></param>
        public MainService(Type featureType)
        {
            // This runs inside the feature's own domain, so the feature instance and any state it
            // holds stay isolated there.
            myFeature = (IServiceFeature)Activator.CreateInstance(featureType);

            if (Interactive)
            {
                Log.LogLevel = LogLevel.Debug;
            }
        }

        /// <summary>
        /// Invoked by the service engine in the event the user requests to start the service.
        /// This method will attempt to invoke the 'Start' method of the proper Service Feature
        /// </summary>
        public void StartService()
        {
            try
            {
                myFeature.Start();
            }
            catch (Exception ex)
            {
                // At most five inner exceptions are appended after the outer message, which keeps
                // the log entry bounded even for deep exception chains.
                Exception e = ex.InnerException;
                int count = 0;
                StringBuilder errorMessage = new StringBuilder(ex.Message);

                while (e != null && count < 5)
                {
                    errorMessage.Append("\n" + e.Message);

                    e = e.InnerException;
                    count++;
                }

                Log.AddEntry(String.Format("\tCannot start {0} feature: {1}\n", myFeature.Name, errorMessage.ToString()), LogLevel.Error);
            }
        }

        /// <summary>
        /// Invoked by the service engine in the event the user requests to stop the service.
        /// This method will attempt to invoke the 'Stop' method of the proper Service Feature
        /// </summary>
        public void StopService()
        {
            myFeature.Stop();
        }

        private static void UpdaterStatusMessage(string message, bool isError)
        {
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.ServiceName = "Service1";
        }
    }
}
