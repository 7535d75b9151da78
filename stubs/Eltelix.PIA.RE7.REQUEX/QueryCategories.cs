// Stands in for the RE7 query engine's query categories (REQUEX CQueryCategories / CQueryCategory):
// the named groups queries are filed under, rows of QUERYCATEGORIES (CATEGORIESID, NAME) in the RE7
// database. Written from the plug-ins that make their app's category (004, 011).
using System;
using System.Runtime.InteropServices;
using Eltelix.PIA.RE7.BBInterfaces;

namespace Eltelix.PIA.RE7.REQUEX.Engine
{
    [ProgId("REQuEx7.CQueryCategories"), ClassInterface(ClassInterfaceType.None)]
    public class QueryCategories
    {
        private IBBSessionContext _session;

        public void Init(IBBSessionContext oSessionContext) => _session = oSessionContext;

        public int Count() => Db.Int(Db.Scalar(_session, "select count(*) from dbo.QUERYCATEGORIES"));

        /// <summary>The category of this name or id; null when there is none.</summary>
        public QueryCategory Item(object vIndex)
        {
            object id = vIndex is string
                ? Db.Scalar(_session, "select CATEGORIESID from dbo.QUERYCATEGORIES where NAME = @p0", vIndex)
                : Db.Scalar(_session, "select CATEGORIESID from dbo.QUERYCATEGORIES where CATEGORIESID = @p0", Convert.ToInt32(vIndex));
            if (id == null || id is DBNull) return null;
            return new QueryCategory(_session, Db.Int(id), (string)Db.Scalar(_session, "select NAME from dbo.QUERYCATEGORIES where CATEGORIESID = @p0", Db.Int(id)));
        }

        /// <summary>A new category, written by its Save.</summary>
        public QueryCategory Add() => new QueryCategory(_session, 0, "");

        public void CloseDown() => _session = null;
    }

    public class QueryCategory
    {
        private readonly IBBSessionContext _session;

        internal QueryCategory(IBBSessionContext session, int id, string name)
        {
            _session = session;
            ID = id;
            Name = name;
        }

        public int ID { get; private set; }
        public string Name { get; set; }

        public void Save()
        {
            if (ID == 0)
                ID = Db.Int(Db.Scalar(_session, "insert into dbo.QUERYCATEGORIES (NAME) values (@p0); select scope_identity()", Name));
            else
                Db.Exec(_session, "update dbo.QUERYCATEGORIES set NAME = @p0 where CATEGORIESID = @p1", Name, ID);
        }
    }
}
