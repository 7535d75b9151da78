/*
 * String extension that turns loose truthy text into a bool.
 */
using System;

namespace Eltelix.WebServices.CommonComponents.Utility
{
    public static class BoolExtensions
    {
        /// <summary>
        /// Only exact "1" or "-1", or "true" or "yes" in any case, give true. Null, "0", padded
        /// text such as " yes", and everything else give false.
        /// </summary>
        public static bool Parse(this string s)
        {
            if (s == null) return false;
            if (s == "1" || s == "-1") return true;

            if (s.Equals("true", StringComparison.OrdinalIgnoreCase)) return true;
            if (s.Equals("yes", StringComparison.OrdinalIgnoreCase)) return true;

            return false;
        }
    }
}
