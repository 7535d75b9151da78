/*
 * Supplies one shared, lazily created caller context, with default module-description and
 * license-check values that subclasses may override; each subclass must provide the Application.
 */
namespace Eltelix.WebServices.EE.Adapter {
using Eltelix.WebServices.CommonComponents;

public abstract class CallerContext
{
    private static CallerContext _customContext;
    
    public static CallerContext CustomContext
    {
        get
        {
            if (_customContext == null)
            {
                // The context is built on first access and then cached in the static field for
                // later callers.
                _customContext = Custom.CallerContext.CreateContext();
            }

            return _customContext;
        }
    }

    internal abstract Application Application
    {
        get;
    }
    
    internal virtual string ModuleDescription
    {
        get
        {
            return "The Education Edge - Web Services";
        }
    }
    
    internal virtual bool ValidateLicense
    {
        get
        {
            return true;
        }
    }
}
}
