using System;

namespace Eltelix.WebServices.ServiceComponents.Exceptions
{
    /// <summary>
    /// Base class for exceptions that may regularly occur during the execution of RESTful queries and commands.
    /// </summary>
    public class ExpectedException : Exception
    {
        public ExpectedException() { }
        public ExpectedException(string message) : base(message) { }
        public ExpectedException(string message, Exception inner) : base(message, inner) { }
    }

    /// <summary>
    /// Exception class for exceptions that result from errors in initializing the COM single sign-on components.
    /// </summary>
    public class ApiInitializationException : ExpectedException
    {
        /// <summary>
        /// Used only by the parameterless constructor; other constructors take the caller's
        /// message.
        /// </summary>
        private const string DefaultMessage = "Failed to initialize COM API.";

        public ApiInitializationException() : base(DefaultMessage) { }
        public ApiInitializationException(string message) : base(message) { }
        public ApiInitializationException(string message, Exception inner) : base(message, inner) { }
    }

    /// <summary>
    /// Exception class for exceptions that result from errors in configuring the RESTful services.
    /// </summary>
    public class ConfigurationException : ExpectedException
    {
        public ConfigurationException() { }
        public ConfigurationException(string message) : base(message) { }
        public ConfigurationException(string message, Exception inner) : base(message, inner) { }
    }

    /// <summary>
    /// Exception class for exceptions that result from errors in user login. There is typically no text for this exceptions.
    /// The actual event is recorded in the results of the ValitdateCredentials method in the LoginResult object returned to the caller.
    /// The loginMessage field in the RESTApiSession object returned contains the message, and the loginStatus contains the exact login result.
    /// </summary>
    public class InvalidCredentialsException : ExpectedException
    {
        /// <summary>
        /// The parameterless constructor gives this text, and the 401 handler returns it unless a
        /// flag chooses a specific text.
        /// </summary>
        private const string DefaultMessage = "Invalid username or password.";

        /// <summary>
        /// Set after construction; the 401 mapping uses these flags to choose a more specific
        /// message.
        /// </summary>
        public bool IsSupervisor { get; set; }
        public bool IsAccountLockedOut { get; set; }
        public bool ErrorCheckingActiveDirectory { get; set; }
        public bool IsPasswordExpired { get; set; }

        public InvalidCredentialsException() : base(DefaultMessage) { }
        public InvalidCredentialsException(string message) : base(message) { }
        public InvalidCredentialsException(string message, Exception inner) : base(message, inner) { }
    }

    /// <summary>
    /// Exception class thrown when license limit is reached.
    /// </summary>
    public class LicensesExceededException : ExpectedException
    {
        private const string DefaultMessage = "Maximum number of users have already logged in.";

        public LicensesExceededException() : base(DefaultMessage) { }
        public LicensesExceededException(string message) : base(message) { }
        public LicensesExceededException(string message, Exception inner) : base(message, inner) { }
    }

    /// <summary>
    /// Exception class thrown when the limit on the number of concurrent mobile devices is exceeded.
    /// </summary>
    public sealed class MobileDevicesExceededException : ExpectedException
    {
        private const string DefaultMessage = "Maximum number of mobile devices have already logged in.";

        public MobileDevicesExceededException() : base(DefaultMessage) { }
        public MobileDevicesExceededException(string message) : base(message) { }
        public MobileDevicesExceededException(string message, Exception innerException) : base(message, innerException) { }
    }

    /// <summary>
    /// Exception class for exceptions that may occur due to a lack of permissions to a record.
    /// </summary>
    public class NoRightsException : ExpectedException
    {
        /// <summary>
        /// Filled with the lower-cased rights name and the object name, for example "No rights to
        /// delete Invoice." for a Delete right.
        /// </summary>
        private const string DefaultMessage = "No rights to {0} {1}.";
        private readonly RightsType _type;
        private readonly string _objectName;

        /// <summary>
        /// The type of right required to perform the target action.
        /// </summary>
        public RightsType Type { get { return _type; } }

        /// <summary>
        /// The name of the object that was target for the action that failed.
        /// </summary>
        public string ObjectName { get { return _objectName; } }

        public NoRightsException(RightsType type, string objectName) : base(GetMessage(type, objectName)) { _type = type; _objectName = objectName; }
        public NoRightsException(RightsType type, string objectName, Exception inner) : base(GetMessage(type, objectName), inner) { _type = type; _objectName = objectName; }
        public NoRightsException(RightsType type, string objectName, string message) : base(message) { _type = type; _objectName = objectName; }

        private static string GetMessage(RightsType type, string objectName)
        {
            // Enum.GetName returns null for an undefined RightsType value, and ToLower then
            // throws.
            return string.Format(DefaultMessage, Enum.GetName(typeof(RightsType), type).ToLower(), objectName);
        }
    }

    /// <summary>
    /// Exception class for exceptions that may occur when a queried or modified record cannot be found.
    /// </summary>
    public class RecordNotFoundException : ExpectedException
    {
        private const string DefaultMessage = "The specified record could not be found.  The record has either been deleted or you do not have rights to view it.";
        
        public RecordNotFoundException() : base(DefaultMessage) { }
        public RecordNotFoundException(string message) : base(message) { }
        public RecordNotFoundException(string message, Exception inner) : base(message, inner) { }
    }

    /// <summary>
    /// Raised when the same user already holds a session on a machine or mobile device.
    /// </summary>
    public class UserLoggedInException : ExpectedException
    {
        private const string DefaultMessage = "User is already logged in.";
        private const string DetailedMessage = "User '{0}' is already logged in on machine '{1}'.";
        private const string OtherMobileDeviceMessage = "User '{0}' is already logged in on another mobile device.";

        private readonly string _machineName;
        private readonly string _userName;

        public string MachineName { get { return _machineName; } }

        public string UserName { get { return _userName; } }

        public UserLoggedInException() : base(DefaultMessage) { }
        public UserLoggedInException(string userName, string machineName) : base(GetMessage(userName, machineName, false)) { _userName = userName; _machineName = machineName; }
        public UserLoggedInException(string userName, string machineName, bool mobile) : base(GetMessage(userName, machineName, mobile)) { _userName = userName; _machineName = machineName; }
        /// <summary>
        /// This overload leaves UserName and MachineName null.
        /// </summary>
        public UserLoggedInException(string message, Exception inner) : base(message, inner) { }

        private static string GetMessage(string userName, string machineName, bool mobile)
        {
            // The mobile message names only the user; the machine name is stored but not shown.
            if (!mobile)
            {
                return string.Format(DetailedMessage, userName, machineName);
            }
            else
            {
                return string.Format(OtherMobileDeviceMessage, userName);
            }
        }
    }

}
