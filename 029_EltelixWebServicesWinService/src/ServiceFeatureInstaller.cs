/*
 * Registers in a Windsor container every class implementing IServiceFeature from the assemblies in
 * the "." directory, under all its interfaces, so MainService can resolve every feature with
 * ResolveAll.
 */
using Eltelix.WebServices.CommonComponents.Extensibility;

using Castle.MicroKernel.Registration;
using Castle.Windsor;

namespace Eltelix.WebServices.WinService
{
    public class ServiceFeatureInstaller : IWindsorInstaller
    {
        #region IWindsorInstaller Members

        public void Install(IWindsorContainer container, Castle.MicroKernel.SubSystems.Configuration.IConfigurationStore store)
        {
            container.Register(
                Classes.FromAssemblyInDirectory(new AssemblyFilter("."))
                .BasedOn<IServiceFeature>()
                .WithService.AllInterfaces()
                .AllowMultipleMatches()
                );
        }

        #endregion
    }
}
