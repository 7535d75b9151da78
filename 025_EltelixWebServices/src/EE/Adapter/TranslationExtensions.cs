/*
 * Extension methods fill in the missing half of a student's identifiers by querying
 * dbo.EA7Students, plus one helper that turns a typed list into the interface list the list
 * translators accept. Each list translator opens one connection and one parameterised command,
 * then reruns it for each item, changing only the parameter value; items whose student id is empty
 * are left untouched. The single-item translator goes the other way, from record id to student id,
 * and does nothing when the record id is empty. Results are written back into the items passed in.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using Eltelix.WebServices.ServiceComponents.DTO;
using DTO = Eltelix.WebServices.EE.DTO;

namespace Eltelix.WebServices.EE.Adapter
{
    /// <summary>
    /// Extension methods for identity translation
    /// </summary>
    internal static class TranslationExtensions
    {

        /// <summary>
        /// List&lt;T&gt; is not covariant, so ConvertAll builds a new list typed as the interface;
        /// the list translators below take List&lt;IStudentIDTranslator&gt; and need this
        /// conversion first.
        /// </summary>
        public static List<IStudentIDTranslator> ConvertToStudentIDTranslatorList<T>(this List<T> list)
            where T : IStudentIDTranslator
        {
            return list.ConvertAll(x => { return (IStudentIDTranslator)x; });
        }

        public static void EA7RecordIDFromEA7StudentID(this List<IStudentIDTranslator> list, EEContext eeContext)
        {
            using (var myconn = new EEContext.EEWebServiceRoleConn(eeContext))
            {
                using (SqlCommand cmd = myconn.Conn.CreateCommand())
                {
                    cmd.CommandType = CommandType.Text;
                    cmd.CommandText = "select EA7RecordsID from dbo.EA7Students where EA7StudentsID = @EA7StudentsID";
                    // The parameter is declared once with a placeholder value so the loop only
                    // swaps its value for each item.
                    cmd.Parameters.Add(new SqlParameter("@EA7StudentsID", SqlDbType.Int) { Value = 0 });

                    foreach(var item in list)
                    {
                        if (item.EA7StudentID.HasValue)
                        {
                            cmd.Parameters["@EA7StudentsID"].Value = item.EA7StudentID;
                            // With no matching row ExecuteScalar gives null, and a DBNull column
                            // fails the as-cast, so both cases set the record id to null instead
                            // of throwing.
                            item.EA7RecordID = cmd.ExecuteScalar() as Int32?;
                        }
                    }
                }
            }
        }

        public static void EA7RecordInfoFromEA7StudentID(this List<IStudentIDTranslator> list, EEContext eeContext)
        {
            using (var myconn = new EEContext.EEWebServiceRoleConn(eeContext))
            {
                using (SqlCommand cmd = myconn.Conn.CreateCommand())
                {
                    cmd.CommandType = CommandType.Text;
                    cmd.CommandText = "select r.EA7RecordsID, r.NameForDisplay from dbo.EA7Students s inner join dbo.EA7Records r on s.EA7RecordsID = r.EA7RecordsID where s.EA7StudentsID = @EA7StudentsID";
                    cmd.Parameters.Add(new SqlParameter("@EA7StudentsID", SqlDbType.Int) { Value = 0 });

                    foreach (var item in list)
                    {
                        if (item.EA7StudentID.HasValue)
                        {
                            cmd.Parameters["@EA7StudentsID"].Value = item.EA7StudentID;
                            // Each reader is disposed before the next item runs, because a
                            // connection without multiple active result sets cannot execute the
                            // command again while a reader is still open.
                            using (var reader = cmd.ExecuteReader())
                            {
                                // An id with no matching student row sets both fields to null.
                                bool found = reader.Read();
                                item.EA7RecordID = found ? reader.GetValue(0) as Int32? : null;
                                item.NameForDisplay = found ? reader.GetValue(1) as string : null;
                            }
                        }
                    }
                }
            }
        }

        public static void EA7StudentIDFromEA7RecordID(this IStudentIDTranslator item, EEContext eeContext)
        {
            // A missing record id leaves the student id as it was, with no database call.
            if (!item.EA7RecordID.HasValue)
                return;
            using (var myconn = new EEContext.EEWebServiceRoleConn(eeContext))
            {
                using (SqlCommand cmd = myconn.Conn.CreateCommand())
                {
                    cmd.CommandType = CommandType.Text;
                    cmd.CommandText = "select EA7StudentsID from dbo.EA7Students where EA7RecordsID = @EA7RecordsID";
                    cmd.Parameters.Add(new SqlParameter("@EA7RecordsID", SqlDbType.Int) { Value = 0 });
                    cmd.Parameters["@EA7RecordsID"].Value = item.EA7RecordID;
                    // If several students share the record, ExecuteScalar returns the first row's
                    // id; with no row the student id becomes null.
                    item.EA7StudentID = cmd.ExecuteScalar() as Int32?;
                }
            }
        }

    }
}
