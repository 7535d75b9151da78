// Stands in for the RE7 query engine's sort order of a query statement (REQUEX CSortFields).
using System.Collections;
using System.Collections.Generic;
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX.Engine
{
    public partial class SortFields : CSortFields
    {
        internal readonly List<SortField> Items = new List<SortField>();

        public CSortField add(int lFieldID, int iHowToSort = 1, int iBefore = 0)
        {
            Catalog.Field(lFieldID);
            var f = new SortField { FieldId = lFieldID, HowToSort = iHowToSort };
            if (iBefore > 0 && iBefore <= Items.Count) Items.Insert(iBefore - 1, f); else Items.Add(f);
            return f;
        }

        public void Clear() => Items.Clear();
        public int Count() => Items.Count;
        public CSortField Item(object Index) => Items[System.Convert.ToInt32(Index) - 1];
    }
}
