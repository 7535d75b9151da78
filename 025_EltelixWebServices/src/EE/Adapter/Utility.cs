using System;
using System.Globalization;

namespace Eltelix.WebServices.EE.Adapter
{
    /// <summary>
    /// Converts values read from the database or the host objects: null and DBNull give default(T);
    /// nullable targets take their underlying type; -1/0 flags convert to bool.
    /// </summary>
    internal static class Utility
    {
        internal static T ConvertDatabaseValue<T>(this object value)
        {
            if (value == null || value is DBNull)
            {
                return default(T);
            }

            var type = Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T);
            if (type.IsInstanceOfType(value))
            {
                return (T)value;
            }

            if (type.IsEnum)
            {
                return (T)Enum.ToObject(type, value);
            }

            return (T)Convert.ChangeType(value, type, CultureInfo.InvariantCulture);
        }

        internal static T ConvertValueWapi<T>(this object value)
        {
            return value.ConvertDatabaseValue<T>();
        }
    }
}
