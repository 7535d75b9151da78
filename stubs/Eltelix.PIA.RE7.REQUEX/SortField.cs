// Stands in for the RE7 query engine's sort field (REQUEX CSortField): one sort key of a query statement, by query field id.
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX.Engine
{
    public partial class SortField : CSortField
    {
        internal int FieldId;
        internal int HowToSort;   // 1 ascending, 2 descending (bbSortDirection / bbSortDirections + 1)
    }
}
