/*
 * Registers the program as a Windows service that runs as LocalSystem, starts automatically after
 * a delay and depends on the HTTP service. Its name defaults to MainService.WindowsServiceName;
 * Install and Uninstall swap in a ServiceName installer parameter, when given, before the base
 * installer runs.
 */
using System.Collections;
using System.ComponentModel;
using System.Configuration.Install;
using System.ServiceProcess;

namespace Eltelix.WebServices.WinService
{
	[RunInstaller(true)]
	public class ProjectInstaller : Installer
	{
        private ServiceProcessInstaller process;
        private ServiceInstaller service;

        public ProjectInstaller()
		{
			process = new ServiceProcessInstaller();
            process.Account = ServiceAccount.LocalSystem;
            service = new ServiceInstaller();
            service.ServiceName = MainService.WindowsServiceName;
            service.StartType = ServiceStartMode.Automatic;
            service.DelayedAutoStart = true;
            // Because of this dependency, starting this service makes the service control manager
            // start HTTP first.
            service.ServicesDependedOn = new string[] { "HTTP" };

			Installers.Add(process);
			Installers.Add(service);
		}

        public override void Install(IDictionary stateSaver)
        {
            //Get our service name from our installer context
            if (Context.Parameters.ContainsKey("ServiceName"))
            {
                string serviceName = Context.Parameters["ServiceName"];
                service.ServiceName = serviceName;
            }

            base.Install(stateSaver);
        }

        public override void Uninstall(IDictionary savedState)
        {
            //Get our service name from our installer context
            if (Context.Parameters.ContainsKey("ServiceName"))
            {
                // Uninstall needs the same ServiceName that was given at install, or it targets
                // the default name and misses a renamed service.
                string serviceName = Context.Parameters["ServiceName"];
                service.ServiceName = serviceName;
            }

            base.Uninstall(savedState);
        }
    }
}
