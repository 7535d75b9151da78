/*
 * Holds one parsed query filter: the object name it targets, the type derived from that name, an
 * operator, and whichever value slot that filter type fills.
 */
using System;
using System.Collections.Generic;

namespace Eltelix.WebServices.EE.Adapter
{
    internal sealed class RequestFilter
    {
        internal string FilterOperator { get; set; }
        internal FilterTypes FilterType { get; set; }
        internal string ObjectName { get; set; }

        internal bool? FilterValueBool { get; set; }
        internal DateTime? FilterValueDate { get; set; }
        internal List<int> FilterValuesInt { get; set; }
        internal List<string> FilterValuesString { get; set; }
    }
}
