// Stands in for the RE7 query engine's filters of a query statement (REQUEX CFilterFields), with their operators, connectors and parentheses.
using System.Collections;
using System.Collections.Generic;
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX.Engine
{
    public partial class FilterFields : CFilterFields
    {
        internal readonly List<FilterField> Items = new List<FilterField>();

        public CFilterField add(int lFieldID, bbSQLOperators iOperator, ESQLCompare iCompareType, bool bLParen, bool bRParen, params object[] Values)
        {
            Catalog.Field(lFieldID);
            var f = new FilterField { FieldId = lFieldID, Operator = iOperator, Compare = iCompareType, LParen = bLParen, RParen = bRParen, Values = Values ?? new object[0] };
            Items.Add(f);
            return f;
        }

        public void Clear() => Items.Clear();
        public int Count() => Items.Count;
        public CFilterField Item(object Index) => Items[System.Convert.ToInt32(Index) - 1];
    }
}
