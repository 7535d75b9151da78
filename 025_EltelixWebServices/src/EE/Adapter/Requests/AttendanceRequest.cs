/*
 * Reads and writes attendance data for a class term. Attendance codes come from a direct SQL
 * query, while per-class and per-day attendance records go through COM data objects created in the
 * session's apartment. Reads filter an extended collection by class term, date range and inactive
 * flag, then copy each record into a DTO and release it. Afterwards they translate the student IDs
 * of the whole list into record IDs in one call. Posts handle each submitted item with its own COM
 * record, saving, creating or deleting it, and return every item with any error text in its
 * Message. Every method returns an empty list when EEContext is null.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using Eltelix.PIA.FE7.AFNInterfaces;
using Eltelix.WebServices.EE.DTO;
using Eltelix.PIA.EA7.EAAttendanceData7;
using Eltelix.WebServices.Common;

namespace Eltelix.WebServices.EE.Adapter.Requests
{
    /// <summary>
    /// Provides access to data stored within the Eltelix Education Edge database and
    /// provides a strongly typed layer to access such data.
    /// </summary>
    /// <seealso cref="Eltelix.WebServices.EE.SPWrap" />
    /// <seealso cref="Eltelix.WebServices.EE.Adapter.Requests.RequestBase" />
    internal sealed class AttendanceRequest : RequestBase
    {
        #region Private Constants

        /// <summary>
        /// Returns only active codes that faculty may enter, sorted by code. CodeType 1 is labelled
        /// 'Absence' and any other value 'Tardy'. The column order is a contract with
        /// GetAttendanceCodes, which maps columns by ordinal 0 to 5, so reordering the select list
        /// silently shifts values into the wrong properties.
        /// </summary>
        const String SQLAttendanceCodes =
            @"select EA7AttendanceCodesID, AllowDailyEntry, CodeType,
  case CodeType when 1 then 'Absence' else 'Tardy' end CodeTypeDesc,
  Description,
  AttendanceCode from dbo.EA7AttendanceCodes where Inactive = 0
  and AllowFacultyEntry <> 0 order by AttendanceCode";

        #endregion

        #region Constructors

        /// <summary />
        /// <param name="credentials">
        /// The credentials.
        /// </param>
        internal AttendanceRequest(ContextCredentials credentials)
            : base(credentials)
        {

        }

        #endregion

        #region Internal Methods

        /// <summary>
        /// Builds the list of attendance codes a faculty member may choose from. It runs
        /// SQLAttendanceCodes over a web-service role connection and maps each row through
        /// PopulateListFromSql. The AttendanceCode column becomes ShortDescription, and every value
        /// passes through ConvertValue so nullable types can absorb database nulls.
        /// </summary>
        internal IList<AttendanceCode> GetAttendanceCodes()
        {
            List<AttendanceCode> attendanceCodes = new List<AttendanceCode>();

            if (this.EEContext != null)
            {
                // The connector and command are both in using blocks, so the connection is
                // disposed even if the query or the row mapping throws.
                using (EEContext.EEWebServiceRoleConn connector = new EEContext.EEWebServiceRoleConn(this.EEContext))
                {
                    using (SqlCommand cmd = connector.Conn.CreateCommand())
                    {
                        cmd.CommandType = System.Data.CommandType.Text;
                        cmd.CommandText = AttendanceRequest.SQLAttendanceCodes;
                        // Each reader ordinal here must match the position of the matching column
                        // in SQLAttendanceCodes.
                        PopulateListFromSql(cmd, attendanceCodes, 0,
                            reader => new AttendanceCode
                            {
                                EA7AttendanceCodeID = ConvertValue<Int32?>(reader.GetValue(0)),                                
                                AllowDailyEntry = ConvertValue<Boolean?>(reader.GetValue(1)),
                                CodeType = ConvertValue<Int32?>(reader.GetValue(2)),
                                CodeTypeDesc = ConvertValue<String>(reader.GetValue(3)),
                                Description = ConvertValue<String>(reader.GetValue(4)),
                                ShortDescription = ConvertValue<String>(reader.GetValue(5))                                         
                            });
                    }
                }
            }

            return attendanceCodes;
        }

        /// <summary>
        /// Returns per-class attendance rows for one class term between startDate and endDate, read
        /// through the extended class attendance collection. Student IDs in the result are replaced
        /// by record IDs before returning.
        /// </summary>
        internal IList<AttendanceByClass> GetAttendanceByClass(Int32 ea7ClassTermID, DateTime startDate, DateTime endDate)
        {
            List<AttendanceByClass> attendanceByClass = new List<AttendanceByClass>();

            if (this.EEContext != null)
            {
                cEAClassAttendances classAttends = null;
                try
                {
                    IBBSessionContext sessionContext = this.EEContext.SessionContext;
                    // The collection is created in the same apartment as the session context and
                    // must be initialised with that context before its ExtendedInfo is used.
                    classAttends = ComHelper.CreateInSameApartment<cEAClassAttendances>(sessionContext, ComHelper.ProgId.CEAClassAttendances);
                    classAttends.Init(ref sessionContext, true);
                    sessionContext = null;

                    // All four filter properties are set before enumeration starts, because the
                    // foreach below reads whatever the filter object holds at that moment.
                    // IncludeInactive 0 leaves inactive rows out.
                    var extClassAttends = classAttends.ExtendedInfo;
                    var e = extClassAttends.FilterObject;
                    e.set_FilterProperties(EAEXTENDEDCLASSATTENDANCEFilterProperties.EEAEXTENDEDCLASSATTENDANCEFilterProperties_EA7ClassTermID, ea7ClassTermID);
                    e.set_FilterProperties(EAEXTENDEDCLASSATTENDANCEFilterProperties.EEAEXTENDEDCLASSATTENDANCEFilterProperties_StartDate, startDate);
                    e.set_FilterProperties(EAEXTENDEDCLASSATTENDANCEFilterProperties.EEAEXTENDEDCLASSATTENDANCEFilterProperties_EndDate, endDate);
                    e.set_FilterProperties(EAEXTENDEDCLASSATTENDANCEFilterProperties.EEAEXTENDEDCLASSATTENDANCEFilterProperties_IncludeInactive, 0);

                    foreach (cExClassAttend attend in extClassAttends)
                    {
                        // Every field is copied into a plain DTO first, because the COM record is
                        // closed and released right after and must not be touched again.
                        var data = new AttendanceByClass
                        {
                            AttendanceDate = ConvertValue<DateTime?>(attend.Fields[EEAEXTENDEDCLASSATTENDANCEFields.EEAEXTENDEDCLASSATTENDANCEFields_AttendanceDate]),
                            AttendanceCode = ConvertValue<String>(attend.Fields[EEAEXTENDEDCLASSATTENDANCEFields.EEAEXTENDEDCLASSATTENDANCEFields_AttendanceCode]),
                            EA7AttendanceByClassID = ConvertValue<Int32?>(attend.Fields[EEAEXTENDEDCLASSATTENDANCEFields.EEAEXTENDEDCLASSATTENDANCEFields_EA7AttendanceByClassID]),
                            EA7AttendanceCodeID = ConvertValue<Int32?>(attend.Fields[EEAEXTENDEDCLASSATTENDANCEFields.EEAEXTENDEDCLASSATTENDANCEFields_EA7AttendanceCodeID]),
                            EA7StudentID = ConvertValue<Int32?>(attend.Fields[EEAEXTENDEDCLASSATTENDANCEFields.EEAEXTENDEDCLASSATTENDANCEFields_EA7StudentID]),
                            EA7ClassTermMeetingID = ConvertValue<Int32?>(attend.Fields[EEAEXTENDEDCLASSATTENDANCEFields.EEAEXTENDEDCLASSATTENDANCEFields_EA7ClassTermMeetingID]),
                            NameForDisplay = ConvertValue<String>(attend.Fields[EEAEXTENDEDCLASSATTENDANCEFields.EEAEXTENDEDCLASSATTENDANCEFields_NameForDisplay])
                        };
                        attendanceByClass.Add(data);

                        //Release attendance data records
                        ((IBBDataObject)attend).CloseDown();
                        ComHelper.ReleaseComObject(attend);
                    }

                    #region Translate EA7StudentID to EA7RecordID

                    // The translation runs once over the finished list instead of once per row.
                    // Callers therefore receive record IDs in EA7StudentID, which is the form the
                    // post methods convert back with EA7StudentIDFromEA7RecordID.
                    attendanceByClass.ConvertToStudentIDTranslatorList().EA7RecordIDFromEA7StudentID(this.EEContext);

                    #endregion
                }
                finally
                {
                    // The null check covers a failure inside CreateInSameApartment. Otherwise the
                    // collection is closed and released even when filtering, enumeration or
                    // translation throws.
                    if (classAttends != null)
                    {
                        classAttends.CloseDown();
                        ComHelper.ReleaseComObject(classAttends);
                    }
                }
            }

            return attendanceByClass;
        }

        /// <summary>
        /// Applies a batch of per-class attendance changes, one COM record per item, and returns
        /// the items updated in place. A positive EA7AttendanceCodeID means save. A zero or null
        /// code with a positive EA7AttendanceByClassID means delete. A zero or null code with no
        /// existing ID leaves the item unchanged.
        /// </summary>
        internal IList<AttendanceByClass> PostAttendanceByClass(AttendanceByClassList attendance)
        {
            List<AttendanceByClass> result = new List<AttendanceByClass>();

            if (this.EEContext != null)
            {
                // One session context is shared by every item in the batch. It is passed by ref to
                // each Init.
                var sessionContext = this.EEContext.SessionContext;
                foreach (var item in attendance.Items)
                {
                    cEAClassAttendance attend = null;
                    try
                    {
                        attend = ComHelper.CreateInSameApartment<cEAClassAttendance>(sessionContext, ComHelper.ProgId.CEAClassAttendance);
                        attend.Init(ref sessionContext);

                        // Example: an item with code 5 and no EA7AttendanceByClassID becomes a new
                        // record with its date, student and meeting, plus code 5. An item with
                        // code 5 and ID 12 loads record 12 and only changes its code. An item with
                        // code 0 and ID 12 deletes record 12.
                        if (item.EA7AttendanceCodeID != null && item.EA7AttendanceCodeID > 0)
                        {
                            if (item.EA7AttendanceByClassID != null && item.EA7AttendanceByClassID > 0)
                            {
                                attend.Load(item.EA7AttendanceByClassID.Value, false);
                            }
                            else
                            {
                                // Only new records need the record ID turned back into a student
                                // ID. A loaded record already carries its student, date and
                                // meeting, so for existing records only the code is changed.
                                item.EA7StudentIDFromEA7RecordID(this.EEContext);
                                attend.set_Fields(EEAATTENDANCEBYCLASSFields.EEAATTENDANCEBYCLASSFields_AttendanceDate, item.AttendanceDate);
                                attend.set_Fields(EEAATTENDANCEBYCLASSFields.EEAATTENDANCEBYCLASSFields_EA7StudentID, item.EA7StudentID);
                                attend.set_Fields(EEAATTENDANCEBYCLASSFields.EEAATTENDANCEBYCLASSFields_EA7ClassTermMeetingID, item.EA7ClassTermMeetingID);
                            }
                            attend.set_Fields(EEAATTENDANCEBYCLASSFields.EEAATTENDANCEBYCLASSFields_EA7AttendanceCodeID, item.EA7AttendanceCodeID);
                            attend.Save();

                            // The ID is read back after Save, so a newly created record hands its
                            // ID to the caller and a later post of the same item updates instead
                            // of inserting again.
                            item.EA7AttendanceByClassID = ConvertValue<Int32>(attend.Fields[EEAATTENDANCEBYCLASSFields.EEAATTENDANCEBYCLASSFields_EA7AttendanceByClassID]);
                        }
                        else
                        {
                            if (item.EA7AttendanceByClassID != null && item.EA7AttendanceByClassID > 0)
                            {
                                attend.Load(item.EA7AttendanceByClassID.Value, false);
                                attend.Delete();

                                // After a delete, the ID and code are cleared so the returned item
                                // reads as having no attendance entry. The date is reread from the
                                // record loaded before the delete.
                                item.EA7AttendanceByClassID = null;
                                item.AttendanceDate = ConvertValue<DateTime?>(attend.Fields[EEAATTENDANCEBYCLASSFields.EEAATTENDANCEBYCLASSFields_AttendanceDate]);
                                item.AttendanceCode = null;
                            }
                        }
                    }
                    catch (Exception e)
                    {
                        // Failures are caught per item, so one bad item records its error text and
                        // the loop goes on with the rest of the batch.
                        item.Message = e.Message;
                    }
                    finally
                    {
                        // Adding in finally puts each input item in the result exactly once and in
                        // input order, whether it succeeded, failed or needed no action.
                        result.Add(item);

                        if (attend != null)
                        {
                            attend.CloseDown();
                            ComHelper.ReleaseComObject(attend);
                        }
                    }
                }

                sessionContext = null;
            }

            return result;
        }

        /// <summary>
        /// Returns daily attendance rows for one class term between startDate and endDate. It
        /// follows the same filter, copy, release and translate sequence as GetAttendanceByClass,
        /// but day rows have no class term meeting ID. ExtendedInfo is fetched with the argument
        /// false.
        /// </summary>
        internal IList<AttendanceByDay> GetAttendanceByDay(Int32 ea7ClassTermID, DateTime startDate, DateTime endDate)
        {
            List<AttendanceByDay> result = new List<AttendanceByDay>();

            if (this.EEContext != null)
            {
                cEADayAttendances dayAttends = null;
                try
                {
                    var sessionContext = this.EEContext.SessionContext;
                    dayAttends = ComHelper.CreateInSameApartment<cEADayAttendances>(this.EEContext.SessionContext, ComHelper.ProgId.CEADayAttendances);
                    dayAttends.Init(ref sessionContext, true);
                    sessionContext = null;

                    // The filter must be fully set before the foreach below enumerates the
                    // collection.
                    var extDayAttends = dayAttends.get_ExtendedInfo(false);
                    var f = extDayAttends.FilterObject;
                    f.set_FilterProperties(EAEXTENDEDDAYATTENDANCEFilterProperties.EEAEXTENDEDDAYATTENDANCEFilterProperties_EA7ClassTermID, ea7ClassTermID);
                    f.set_FilterProperties(EAEXTENDEDDAYATTENDANCEFilterProperties.EEAEXTENDEDDAYATTENDANCEFilterProperties_StartDate, startDate);
                    f.set_FilterProperties(EAEXTENDEDDAYATTENDANCEFilterProperties.EEAEXTENDEDDAYATTENDANCEFilterProperties_EndDate, endDate);
                    f.set_FilterProperties(EAEXTENDEDDAYATTENDANCEFilterProperties.EEAEXTENDEDDAYATTENDANCEFilterProperties_IncludeInactive, 0);

                    foreach (cExDayAttendance attend in extDayAttends)
                    {
                        var data = new AttendanceByDay
                        {
                            AttendanceDate = ConvertValue<DateTime?>(attend.Fields[EEAEXTENDEDDAYATTENDANCEFields.EEAEXTENDEDDAYATTENDANCEFields_AttendanceDate]),
                            AttendanceCode = ConvertValue<String>(attend.Fields[EEAEXTENDEDDAYATTENDANCEFields.EEAEXTENDEDDAYATTENDANCEFields_AttendanceCode]),
                            EA7AttendanceByDayID = ConvertValue<Int32?>(attend.Fields[EEAEXTENDEDDAYATTENDANCEFields.EEAEXTENDEDDAYATTENDANCEFields_EA7AttendanceByDayID]),
                            EA7AttendanceCodeID = ConvertValue<Int32?>(attend.Fields[EEAEXTENDEDDAYATTENDANCEFields.EEAEXTENDEDDAYATTENDANCEFields_EA7AttendanceCodeID]),
                            EA7StudentID = ConvertValue<Int32?>(attend.Fields[EEAEXTENDEDDAYATTENDANCEFields.EEAEXTENDEDDAYATTENDANCEFields_EA7StudentID]),                            
                            NameForDisplay = ConvertValue<String>(attend.Fields[EEAEXTENDEDDAYATTENDANCEFields.EEAEXTENDEDDAYATTENDANCEFields_NameForDisplay])                            
                        };
                        result.Add(data);

                        //Release attendance data records
                        ((IBBDataObject)attend).CloseDown();
                        // Each day record is released as soon as its fields have been copied, as
                        // in the per-class read.
                        ComHelper.ReleaseComObject(attend);
                    }

                    #region Translate EA7StudentID to EA7RecordID

                    // The student IDs of the whole result are turned into record IDs in one call,
                    // matching the per-class read.
                    result.ConvertToStudentIDTranslatorList().EA7RecordIDFromEA7StudentID(this.EEContext);

                    #endregion
                }
                finally
                {
                    if (dayAttends != null)
                    {
                        dayAttends.CloseDown();
                        ComHelper.ReleaseComObject(dayAttends);
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// Applies daily attendance changes with the same save, create and delete rules as
        /// PostAttendanceByClass. A new day record is identified by date and student only. Each
        /// item is returned, in order, with its new ID, its cleared fields or its error message.
        /// </summary>
        internal IList<AttendanceByDay> PostAttendanceByDay(AttendanceByDayList attendance)
        {
            List<AttendanceByDay> result = new List<AttendanceByDay>();

            if (this.EEContext != null)
            {
                var sessionContext = this.EEContext.SessionContext;
                foreach (var item in attendance.Items)
                {
                    cEADayAttendance attend = null;
                    try
                    {
                        attend = ComHelper.CreateInSameApartment<cEADayAttendance>(sessionContext, ComHelper.ProgId.CEADayAttendance);
                        attend.Init(ref sessionContext);

                        if (item.EA7AttendanceCodeID != null && item.EA7AttendanceCodeID > 0)
                        {
                            if (item.EA7AttendanceByDayID != null && item.EA7AttendanceByDayID > 0)
                            {
                                attend.Load(item.EA7AttendanceByDayID.Value, false);
                            }
                            else
                            {
                                // The caller's record ID is converted to a student ID only when no
                                // existing EA7AttendanceByDayID is loaded.
                                item.EA7StudentIDFromEA7RecordID(this.EEContext);
                                attend.set_Fields(EEAATTENDANCEBYDAYFields.EEAATTENDANCEBYDAYFields_AttendanceDate, item.AttendanceDate);
                                attend.set_Fields(EEAATTENDANCEBYDAYFields.EEAATTENDANCEBYDAYFields_EA7StudentID, item.EA7StudentID);
                            }
                            attend.set_Fields(EEAATTENDANCEBYDAYFields.EEAATTENDANCEBYDAYFields_EA7AttendanceCodeID, item.EA7AttendanceCodeID);
                            attend.Save();

                            // Reading the saved ID back lets the next post of this item update the
                            // same record rather than create a duplicate.
                            item.EA7AttendanceByDayID = ConvertValue<Int32>(attend.Fields[EEAATTENDANCEBYDAYFields.EEAATTENDANCEBYDAYFields_EA7AttendanceByDayID]);
                        }
                        else
                        {
                            if (item.EA7AttendanceByDayID != null && item.EA7AttendanceByDayID > 0)
                            {
                                attend.Load(item.EA7AttendanceByDayID.Value, false);
                                attend.Delete();

                                item.EA7AttendanceByDayID = null;
                                item.AttendanceDate = ConvertValue<DateTime?>(attend.Fields[EEAATTENDANCEBYDAYFields.EEAATTENDANCEBYDAYFields_AttendanceDate]);
                                item.AttendanceCode = null;
                            }
                        }
                    }
                    catch (Exception e)
                    {
                        // A failing item keeps its error text in Message and does not stop the
                        // remaining items.
                        item.Message = e.Message;
                    }
                    finally
                    {
                        result.Add(item);

                        if (attend != null)
                        {
                            attend.CloseDown();
                            ComHelper.ReleaseComObject(attend);
                        }
                    }
                }

                sessionContext = null;
            }

            return result;
        }

        #endregion
    }
}
