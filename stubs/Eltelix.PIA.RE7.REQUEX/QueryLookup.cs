// Stands in for the RE7 query engine's query picker (REQUEX CQueryLookup): the host dialog that lists
// the saved queries of the types asked for and lets the user choose one.
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX.Engine
{
    [ProgId("REQuEx7.CQueryLookup"), ClassInterface(ClassInterfaceType.None)]
    public partial class QueryLookup : CQueryLookup
    {
        private IBBSessionContext _session;
        private readonly List<int> _types = new List<int>();

        public bool NoAllowAddnew { get; set; }
        public int SelectedQueryID { get; private set; }
        public bbSearchTypes SelectedSearchType { get; private set; }
        public string SelectedQueryName { get; private set; }

        public void Init(ref IBBSessionContext sc) => _session = sc;
        public void AddQueryType(bbQueryTypes lQtype) => _types.Add((int)lQtype);
        public void AddSearchType(bbSearchTypes lSearchType) => _types.Add((int)lSearchType);
        public void CloseDown() => _session = null;

        public bool ShowForm(ref string sCaption, ref object oFormToCenterOn)
        {
            DataTable t = Db.Table(_session, "select QUERIESID, NAME, TYPE from dbo.QUERIES2 where (HIDDEN is null or HIDDEN = 0)" +
                (_types.Count > 0 ? " and TYPE in (" + string.Join(", ", _types) + ")" : "") + " order by NAME");
            using (var form = new Form { Text = string.IsNullOrEmpty(sCaption) ? "Open Query" : sCaption, Width = 400, Height = 400 })
            using (var list = new ListBox { Dock = DockStyle.Fill })
            using (var ok = new Button { Text = "OK", Dock = DockStyle.Bottom, DialogResult = DialogResult.OK })
            {
                list.Items.AddRange(t.Rows.Cast<DataRow>().Select(r => (object)(string)r[1]).ToArray());
                form.Controls.Add(list);
                form.Controls.Add(ok);
                form.AcceptButton = ok;
                if (form.ShowDialog(oFormToCenterOn as IWin32Window) != DialogResult.OK || list.SelectedIndex < 0) return false;
                DataRow row = t.Rows[list.SelectedIndex];
                SelectedQueryID = Db.Int(row[0]);
                SelectedQueryName = (string)row[1];
                SelectedSearchType = (bbSearchTypes)Db.Int(row[2]);
                return true;
            }
        }
    }
}
