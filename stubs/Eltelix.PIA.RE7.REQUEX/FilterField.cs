// Stands in for the RE7 query engine's filter field (REQUEX CFilterField): one condition of a query statement, by query field id.
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX.Engine
{
    public partial class FilterField : CFilterField
    {
        internal int FieldId;
        internal bbSQLOperators Operator;
        internal ESQLCompare Compare;
        internal bool LParen, RParen;
        internal object[] Values;

        public bool AddExtraParenL2 { get; set; }
        public bool AddExtraParenR2 { get; set; }

        public void AddValues(params object[] vals)
        {
            var all = new System.Collections.Generic.List<object>(Values ?? new object[0]);
            all.AddRange(vals ?? new object[0]);
            Values = all.ToArray();
        }
    }
}
