/*
 * Reads marking columns through the WebServConfigMarkingColumns stored procedure wrapper, either
 * for a whole academic year grouped into sessions, or for one session as a flat list. Each method
 * passes the ID it filters on and 0 for the other argument, and uses a connector opened from
 * EEContext. When EEContext is null, each method returns an empty list.
 */
namespace Eltelix.WebServices.EE.Adapter.Requests
{
    using System.Collections.Generic;
    using Eltelix.WebServices.EE.DTO;
    using Eltelix.WebServices.EE.SPWrap.WebServConfigMarkingColumns;

    /// <summary>
    /// This class contains the general configuration method errors.
    /// *********************************WARNING*********************************
    /// METHODS THAT THROW APPLICATION EXCEPTIONS SHOULD BE DEFINED IN THIS CLASS
    /// *********************************WARNING*********************************
    /// </summary>
    internal sealed class ConfigurationRequest : RequestBase
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ConfigurationRequest"/> class.
        /// </summary>
        /// <param name="credentials">The credentials.</param>
        internal ConfigurationRequest(ContextCredentials credentials) : base(credentials)
        {
        }

        /// <summary>
        /// Gets the marking columns by year.
        /// </summary>
        /// <param name="ea7AcademicYearID">The ea7 academic year ID.</param>
        internal IList<Session> GetMarkingColumnsByYear(int ea7AcademicYearID)
        {
            var ret = new List<Session>();

            if (this.EEContext != null)
            {
                using (EEContext.EEWebServiceRoleConn connector = new EEContext.EEWebServiceRoleConn(this.EEContext))
                {
                    var returnValue = 0;
                    // The year ID is sent with 0 for the session argument.
                    var markingColumnRows = WrapperRoutines.ExecuteSP(connector.Conn, ea7AcademicYearID, 0, ref returnValue);

                    foreach (var mc in markingColumnRows)
                    {
                        var isNewSession = false;

                        // Rows are grouped by a linear search of the sessions already built, so
                        // rows for the same session need not be adjacent. For example, rows
                        // (S1,A), (S2,B), (S1,C) give S1 with [A,C] and S2 with [B]. The session
                        // name comes from the first row seen for that session.
                        var session = ret.Find(x => x.EA7SessionID == mc.EA7SessionID);
                        if (session == null)
                        {
                            isNewSession = true;
                            session = new Session()
                            {
                                EA7SessionID = mc.EA7SessionID,
                                Name = mc.SessionName
                            };
                        }

                        // A newly built session has no list yet, so one is created before the
                        // first column is added.
                        if (session.MarkingColumns == null)
                        {
                            session.MarkingColumns = new List<MarkingColumn>();
                        }

                        // Blank descriptions become null, as in the session query below.
                        var markingColumn = new MarkingColumn()
                        {
                            EA7MarkingColumnID = mc.EA7MarkingColumnID,
                            Description = ReturnNullForBlankString(mc.Description),
                            ShortDescription = ReturnNullForBlankString(mc.ShortDescription)
                        };

                        session.MarkingColumns.Add(markingColumn);

                        // A session is added only on its first row, so sessions keep the order in
                        // which they first appear. Later rows add to the same object already in
                        // the list.
                        if (isNewSession)
                        {
                            ret.Add(session);
                        }
                    }
                }
            }

            return ret;
        }

        /// <summary>
        /// Gets the marking columns.
        /// </summary>
        /// <param name="ea7SessionID">The ea7 session ID.</param>
        internal IList<MarkingColumn> GetMarkingColumnsBySession(int ea7SessionID)
        {
            var ret = new List<MarkingColumn>();

            if (this.EEContext != null)
            {
                using (EEContext.EEWebServiceRoleConn connector = new EEContext.EEWebServiceRoleConn(this.EEContext))
                {
                    var returnValue = 0;
                    // Here the year argument is 0 and the session ID filters the rows.
                    var markingColumnRows = WrapperRoutines.ExecuteSP(connector.Conn, 0, ea7SessionID, ref returnValue);

                    foreach (var mc in markingColumnRows)
                    {
                        // Each row maps straight to a MarkingColumn with no grouping; blank
                        // descriptions become null.
                        var markingColumn = new MarkingColumn()
                        {
                            EA7MarkingColumnID = mc.EA7MarkingColumnID,
                            Description = ReturnNullForBlankString(mc.Description),
                            ShortDescription = ReturnNullForBlankString(mc.ShortDescription)
                        };

                        ret.Add(markingColumn);
                    }
                }
            }

            // Empty when EEContext is null or the procedure returns no rows.
            return ret;
        }
    }
}
