// Stands in for the RE7 query engine's select field (REQUEX CSelectField): one output column of a query statement, by query field id.
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX.Engine
{
    public partial class SelectField : CSelectField
    {
        internal int FieldId;
        internal string Alias;

        public bbqAGGREGATES Aggregate { get; set; }
        public string FullFieldname => Catalog.Field(FieldId).Name;
        public int QueryFieldID => FieldId;
        public void CloseDown() { }
    }
}
