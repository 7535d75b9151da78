/*
 * Converts text flags from EE data to bool. The values 1, -1, true, yes and y, with letters in any
 * case, count as true; everything else, including null and empty, counts as false.
 */
using System;

namespace Eltelix.WebServices.EE.Adapter
{
    public static class Extensions
    {
        public static bool BoolParse(this string s)
        {
            if (s == null)
            {
                return false;
            }

            // Many of EE's bool fields store a value of -1 for true.
            if (s == "1" || s == "-1")
            {
                return true;
            }
            // Boolean.TrueString is "True". No whitespace is trimmed, so " yes" is false.
            if (s.Equals(Boolean.TrueString, StringComparison.OrdinalIgnoreCase))
            {
                return true;
            }
            if (s.Equals("yes", StringComparison.OrdinalIgnoreCase))
            {
                return true;
            }
            if (s.Equals("y", StringComparison.OrdinalIgnoreCase))
            {
                return true;
            }

            return false;
        }
    }
}
