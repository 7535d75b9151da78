// Stands in for the RE7 query engine's select list of a query statement (REQUEX CSelectFields).
using System.Collections;
using System.Collections.Generic;
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX.Engine
{
    public partial class SelectFields : CSelectFields
    {
        internal readonly List<SelectField> Items = new List<SelectField>();

        public CSelectField add(int lFieldID, string sAlias = "", string sExportName = "")
        {
            Catalog.Field(lFieldID);
            var f = new SelectField { FieldId = lFieldID, Alias = sAlias };
            Items.Add(f);
            return f;
        }

        public CSelectFields self => this;
        public void Clear() => Items.Clear();
        public int Count() => Items.Count;
        public CSelectField Item(object Index) => Items[System.Convert.ToInt32(Index) - 1];
        public IEnumerator GetEnumerator() => Items.GetEnumerator();
    }
}
