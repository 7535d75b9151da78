/*
 * Reads and writes student grades for a class term using stored procedures and a small SQL query
 * for lookups, and COM business objects created in the session context's apartment for loading and
 * saving grade records. Each operation first checks that EEContext is set, and returns an empty
 * list when it is not. Class-term IDs are resolved to class, term and session IDs through the
 * SQLClassInfo query before the COM collections are initialized or filtered. COM objects are
 * closed down and released in finally blocks. The post operations record most per-item failures in
 * the item's Message instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Eltelix.PIA.EA7.EAGradeBookData7;
using Eltelix.PIA.EA7.EAGradesData7;
using Eltelix.PIA.EA7.EASchedulingData7;
using Eltelix.PIA.FE7.AFNInterfaces;
using Eltelix.WebServices.Common;
using Eltelix.WebServices.EE.DTO;
using System.Data.SqlClient;
using System.Data;
namespace Eltelix.WebServices.EE.Adapter.Requests
{
    /// <summary>
    /// Get/Set student grades
    /// </summary>
    sealed internal class GradeRequest : RequestBase
    {
        internal GradeRequest(ContextCredentials credentials) : base(credentials) { }

        /// <summary>
        /// Gets marking columns by ea7_class_terms_id
        /// </summary>
        /// <param name="ea7ClassTermID"></param>
        /// <returns></returns>
        internal IList<ClassMarkingColumn> GetMarkingColumnsByClass(int ea7ClassTermID)
        {
            // Returned empty, not null, when EEContext is missing.
            var rtnList = new List<ClassMarkingColumn>();

            if (EEContext != null)
            {
                using (var objConn = new EEContext.EEWebServiceRoleConn(EEContext))
                {
                    int returnValue = 0;
                    // returnValue receives the procedure's return code by reference, and the rows
                    // come back as marking-column records.
                    var results = SPWrap.WebServMarkingColumns.WrapperRoutines.ExecuteSP(objConn.Conn, ea7ClassTermID, ref returnValue);
                    // AddRange enumerates the Select at once, so the mapping runs while the role
                    // connection is still open.
                    rtnList.AddRange(results.Select(result => new ClassMarkingColumn()
                    {
                        Description = result.Description,
                        EA7CourseGradingInfoGradeID = result.EA7CourseGradingInfoGradeID,
                        EA7MarkingColumnID = result.EA7MarkingColumnID,
                        EA7TranslationTableID = result.EA7TranslationTableID,
                        ShortDescription = result.ShortDescription,
                        ValuesAllowed = Convert.ToInt32(result.ValuesAllowed)
                    }));
                }
            }
            return rtnList;
        }

        /// <summary>
        /// Gets translation tables (and /w entries) by ea7_translation_table_id
        /// </summary>
        /// <param name="ea7TranslationTableID"></param>
        /// <returns></returns>
        internal IList<TranslationTable> GetTranslationTables(int ea7TranslationTableID)
        {
            var rtnList = new List<TranslationTable>();

            if (EEContext != null)
            {
                using (var objConn = new EEContext.EEWebServiceRoleConn(EEContext))
                {
                    int returnValue = 0;
                    // The procedure returns two result sets: ResultSet holds one row per
                    // translation table, and ResultSet1 holds the entries of all returned tables,
                    // linked back by EA7TranslationTableID.
                    var results = SPWrap.WebServTranslationTables.WrapperRoutines.ExecuteSP(objConn.Conn, ea7TranslationTableID, ref returnValue);
                    foreach (var result in results.ResultSet)
                    {
                        var newRec = new TranslationTable()
                        {
                            EA7TranslationTableID = result.EA7TranslationTableID,
                            Name = result.Name,
                            LowestNumericGradeAllowed = Convert.ToDouble(result.LowestNumericGradeAllowed),
                            HighestNumericGradeAllowed = Convert.ToDouble(result.HighestNumericGradeAllowed)
                        };

                        // A table row without an ID gets no entries, since there is nothing to
                        // match them on.
                        if (newRec.EA7TranslationTableID != null)
                        {
                            // ResultSet1 is scanned again for every table, which groups the
                            // entries by table ID. Example: tables 5 and 7 with entries for 5, 5
                            // and 7 give table 5 two entries and table 7 one.
                            var linkedEntries = results.ResultSet1.Where(r => r.EA7TranslationTableID == newRec.EA7TranslationTableID.Value);
                            foreach (var tte in linkedEntries)
                            {
                                TranslationTableEntry tteRec = new TranslationTableEntry()
                                {
                                    EA7TranslationTableEntryID = tte.EA7TranslationTableEntryID,
                                    LetterGrade = tte.Grade
                                };
                                // The entry list is only assigned here, on the first match, so a
                                // table with no matching entries keeps whatever
                                // TranslationTableEntries the DTO starts with.
                                if (newRec.TranslationTableEntries == null)
                                    newRec.TranslationTableEntries = new List<TranslationTableEntry>();

                                newRec.TranslationTableEntries.Add(tteRec);
                            }
                        }
                        rtnList.Add(newRec);
                    }
                }
            }
            return rtnList;
        }

        /// <summary>
        /// Gets Grades by ea7_class_terms_id
        /// </summary>
        /// <param name="ea7ClassTermID"></param>
        /// <param name="ea7MarkingColumnID"></param>
        /// <returns></returns>
        internal IList<Grade> GetGradesByClassMC(int ea7ClassTermID, int ea7MarkingColumnID)
        {
            var rtnList = new List<Grade>();

            if (EEContext != null)
            {
                // Declared outside the try so that the finally below can close and release the
                // collection even when the lookup or the iteration fails.
                cEAStudentCourses courses = null;
                try
                {
                    // These stay 0 if the class term is not found, and the filter below then runs
                    // with zero IDs.
                    int ea7ClassID = 0;
                    int ea7TermID = 0;
                    int ea7SessionID = 0;
                    using (var objConn = new EEContext.EEWebServiceRoleConn(EEContext))
                    {
                        using (var cmd = objConn.Conn.CreateCommand())
                        {
                            //Get the class info
                            cmd.CommandType = CommandType.Text;
                            // SQLClassInfo returns the class ID, term ID and session ID in columns
                            // 0, 1 and 2, and the reader reads them by position.
                            cmd.CommandText = SQLClassInfo;
                            cmd.Parameters.Add(new SqlParameter("@ea7ClassTermID", SqlDbType.Int) { Value = ea7ClassTermID });
                            using (var reader = cmd.ExecuteReader())
                            {
                                // Only the first row is read, because the query filters on a
                                // single class-term ID.
                                if (reader.Read())
                                {
                                    ea7ClassID = Utility.ConvertDatabaseValue<int>(reader.GetValue(0));
                                    ea7TermID = Utility.ConvertDatabaseValue<int>(reader.GetValue(1));
                                    ea7SessionID = Utility.ConvertDatabaseValue<int>(reader.GetValue(2));
                                }
                            }
                        }
                    }

                    var sessionContext = EEContext.SessionContext;
                    // The student courses collection is created in the same apartment as the
                    // session context, and it must be initialized with that context before its
                    // filter is set.
                    courses = ComHelper.CreateInSameApartment<cEAStudentCourses>(sessionContext, ComHelper.ProgId.CEAStudentCourses);
                    IBBDataObject parentObject = null;
                    courses.Init(ref sessionContext, ref parentObject, 0, true, false);
                    #region Filter
                    var fltr = courses.FilterObject;
                    // Launch status 1, together with term, session and class, narrows the
                    // collection to the course rows of this class term before the enumeration
                    // loads them.
                    fltr.set_FilterProperties(EEASTUDENTCOURSESFilterProperties.EEASCFtrLaunchStatus, 1);
                    fltr.set_FilterProperties(EEASTUDENTCOURSESFilterProperties.EEASCFtrTermId, ea7TermID);
                    fltr.set_FilterProperties(EEASTUDENTCOURSESFilterProperties.EEASCFtrSessionId, ea7SessionID);
                    fltr.set_FilterProperties(EEASTUDENTCOURSESFilterProperties.EEASCFtrClassId, ea7ClassID);
                    #endregion

                    // Each student course adds one entry to the result, whether or not a grade
                    // exists for the requested marking column.
                    foreach (cEAStudentCourse studentClass in courses)
                    {
                        Grade newGrade = null;
                        try
                        {
                            newGrade = new Grade()
                            {
                                NameForDisplay = ConvertValue<string>(studentClass.Fields[EEASTUDENTCOURSESFields.stuNAME]),
                                EA7StudentID = ConvertValue<int?>(studentClass.Fields[EEASTUDENTCOURSESFields.stuID]),
                                EA7StudentCourseID = ConvertValue<int?>(studentClass.Fields[EEASTUDENTCOURSESFields.satID])
                            };
                            // Only the first grade for the requested marking column is copied. A
                            // student course without one keeps just its name and IDs.
                            IBBDataCollection grades = studentClass.Grades;
                            if (grades != null)
                            {
                                foreach (CEAGrade grade in grades)
                                {
                                    var graMcId = ConvertValue<int>(grade.Fields[EEASTUDENTGRADESFIELDS.cstgMarkingColumnID]);
                                    if (graMcId == ea7MarkingColumnID)
                                    {
                                        newGrade.EA7StudentGradeID = ConvertValue<int?>(grade.Fields[EEASTUDENTGRADESFIELDS.cstgSTUGRID]);
                                        newGrade.EA7MarkingColumnID = ConvertValue<int?>(grade.Fields[EEASTUDENTGRADESFIELDS.cstgMarkingColumnID]);
                                        newGrade.EA7TranslationTableEntryID = ConvertValue<int?>(grade.Fields[EEASTUDENTGRADESFIELDS.cstgTranslationTableEntryID]);
                                        // GradeType is only set when the raw field is non-blank,
                                        // and it then takes the StaticEntryField value for that
                                        // field instead of the raw one.
                                        if (!string.IsNullOrWhiteSpace(grade.Fields[EEASTUDENTGRADESFIELDS.cstgGradeType].ToString()))
                                        {
                                            newGrade.GradeType = grade.StaticEntryField[EEASTUDENTGRADESFIELDS.cstgGradeType];
                                        }
                                        newGrade.TranslatedGrade = ConvertValue<string>(grade.Fields[EEASTUDENTGRADESFIELDS.cstgTranslatedGrade]);
                                        // The loop stops at the first match, so any later grade in
                                        // the same column is not read.
                                        break;
                                    }
                                    else
                                    {
                                        // Non-matching grades are released at once, because only
                                        // the matching grade's fields are needed.
                                        ComHelper.ReleaseComObject(grade);
                                    }
                                }

                                ((CEAGrades)grades).CloseDown();
                                ComHelper.ReleaseComObject(grades);
                            }
                        }
                        catch (Exception ex)
                        {
                            // A failure for one student is recorded on that student's Grade when
                            // it was already built, and the loop moves on to the next student.
                            if (newGrade != null)
                                newGrade.Message = ex.Message;
                        }
                        finally
                        {
                            // Each student course is closed down and released after use, whether
                            // or not reading its grades failed.
                            studentClass.CloseDown();
                            ComHelper.ReleaseComObject(studentClass);
                        }
                        rtnList.Add(newGrade);
                    }
                    ComHelper.ReleaseComObject(fltr);
                    // Record IDs are filled in from the collected student IDs after the loop.
                    rtnList.ConvertToStudentIDTranslatorList().EA7RecordIDFromEA7StudentID(EEContext);
                }
                finally
                {
                    // courses is null here only if the query or the COM creation threw before it
                    // was assigned.
                    if (courses != null)
                    {
                        courses.CloseDown();
                        ComHelper.ReleaseComObject(courses);
                    }
                }
            }

            return rtnList;
        }

        /// <summary>
        /// Posts Grades by ea7_class_id and ea7_marking_column_id
        /// </summary>
        /// <param name="grades"></param>
        /// <returns></returns>
        internal IList<Grade> PostGradesByClassMC(GradeList grades)
        {
            var rtnList = new List<Grade>();

            if (EEContext != null)
            {
                var sessionContext = EEContext.SessionContext;

                // Every item is handled on its own and added to the result in the finally block,
                // so the result has one entry per input item, in input order, each carrying either
                // refreshed values or a Message.
                foreach (var grade in grades.Items)
                {
                    // dirty decides whether the grades collection is saved. It becomes true for a
                    // new grade, for a removed grade, or when the existing grade object reports
                    // itself dirty.
                    bool dirty = false;
                    cEAStudentCourse sc = null;
                    CEAGrades grds = null;
                    CEAGrade g = null;
                    try
                    {
                        // The student course ID is the one required input. Without it the item
                        // only gets a Message, and no COM object is created.
                        if (grade.EA7StudentCourseID != null)
                        {
                            sc = ComHelper.CreateInSameApartment<cEAStudentCourse>(sessionContext, ComHelper.ProgId.CEAStudentCourse);
                            cEAStudentCourses parentCourses = null;
                            cSchedulerHelper schedulerHelper = null;
                            // The course is initialized with no parent collection and no scheduler
                            // helper, then loaded by ID, with loadFlag passed by reference to
                            // Load.
                            sc.Init(ref sessionContext, ref parentCourses, ref schedulerHelper, true);
                            bool loadFlag = false;
                            sc.Load(grade.EA7StudentCourseID.Value, ref loadFlag);
                            // grds is the course's grade collection, and adds, removals and Save
                            // all go through it.
                            grds = (CEAGrades)sc.Grades;

                            if (grade.EA7StudentGradeID != null)
                            {
                                // IsMember checks that the grade ID belongs to this student
                                // course, so an ID from another course gets a Message instead of
                                // being changed.
                                if (grds.IsMember(grade.EA7StudentGradeID.Value))
                                {
                                    g = grds.Item(grade.EA7StudentGradeID.Value.ToString(CultureInfo.InvariantCulture));

                                    // A positive translation table entry ID takes precedence over
                                    // free text. On this path, entry IDs of zero or below count as
                                    // absent.
                                    if (grade.EA7TranslationTableEntryID != null && grade.EA7TranslationTableEntryID > 0)
                                    {
                                        g.Fields[EEASTUDENTGRADESFIELDS.cstgTranslationTableEntryID] = grade.EA7TranslationTableEntryID;
                                    }
                                    else if (!string.IsNullOrWhiteSpace((grade.TranslatedGrade)))
                                    {
                                        g.Fields[EEASTUDENTGRADESFIELDS.cstgGrade] = grade.TranslatedGrade;
                                    }
                                    else
                                    {
                                        // Sending neither an entry ID nor text clears both value
                                        // fields. Example: grade 12 with a null entry ID and a
                                        // blank TranslatedGrade is cleared; if the Valid check
                                        // with code 6 then fails, the record is removed and the
                                        // collection is saved, so 12 is no longer a member and the
                                        // response fields come back null.
                                        g.Fields[EEASTUDENTGRADESFIELDS.cstgTranslationTableEntryID] = null;
                                        g.Fields[EEASTUDENTGRADESFIELDS.cstgGrade] = null;
                                        int validationResult = 0;
                                        if (!((IBBSpecificRule)g).Valid(6, ref validationResult))
                                        {
                                            grds.Remove(g);
                                            dirty = true;
                                        }
                                    }

                                    // Besides a removal, a save is triggered when the grade object
                                    // reports itself dirty after the field writes.
                                    dirty = dirty || ((IBBDataObject)g).Dirty;
                                }
                                else
                                {
                                    grade.Message = $"A grade record with ea7_student_grade_id:{grade.EA7StudentGradeID.Value} does not exist for ea7_student_course_id:{grade.EA7StudentCourseID.Value}.";
                                }
                            }
                            else
                            {
                                // A new grade is only added when a value is supplied. An item with
                                // no grade ID and no value changes nothing and comes back with its
                                // grade fields cleared.
                                if (grade.EA7TranslationTableEntryID != null || !String.IsNullOrWhiteSpace(grade.TranslatedGrade))
                                {
                                    dirty = true;
                                    // If a grade already exists for this course and column, the
                                    // catch below turns the save error into a specific Message
                                    // when the error names the unique index.
                                    g = grds.Add();
                                    g.Fields[EEASTUDENTGRADESFIELDS.cstgMarkingColumnID] = grade.EA7MarkingColumnID;
                                    // On this path any non-null entry ID is written, including
                                    // zero, and it wins over TranslatedGrade when both are given.
                                    if (grade.EA7TranslationTableEntryID != null)
                                    {
                                        g.Fields[EEASTUDENTGRADESFIELDS.cstgTranslationTableEntryID] = grade.EA7TranslationTableEntryID;
                                    }
                                    else if (!String.IsNullOrWhiteSpace(grade.TranslatedGrade))
                                    {
                                        g.Fields[EEASTUDENTGRADESFIELDS.cstgGrade] = grade.TranslatedGrade;
                                    }
                                }
                            }

                            if (dirty)
                            {
                                // The save is done on the collection rather than on the single
                                // grade object, which also covers the removal above.
                                grds.Save();
                                // A newly added grade only has its ID after the save, so the ID is
                                // read back from g here.
                                if (grade.EA7StudentGradeID == null)
                                    grade.EA7StudentGradeID = ConvertValue<int?>(g.Fields[EEASTUDENTGRADESFIELDS.cstgSTUGRID]);
                            }

                            // Response fields are refreshed from the stored record only if it
                            // still belongs to the course. Otherwise they are nulled, which covers
                            // a removed grade, an unknown grade ID and a no-op item.
                            if (grade.EA7StudentGradeID != null && grds.IsMember(grade.EA7StudentGradeID.Value))
                            {
                                grade.EA7MarkingColumnID = ConvertValue<int?>(g.Fields[EEASTUDENTGRADESFIELDS.cstgMarkingColumnID]);
                                grade.EA7StudentGradeID = ConvertValue<int?>(g.Fields[EEASTUDENTGRADESFIELDS.cstgSTUGRID]);
                                grade.EA7TranslationTableEntryID = ConvertValue<int?>(g.Fields[EEASTUDENTGRADESFIELDS.cstgTranslationTableEntryID]);
                                // As in the read path, GradeType comes from StaticEntryField only
                                // when the raw field is non-blank, so a blank raw type leaves the
                                // submitted GradeType in place.
                                if (!string.IsNullOrWhiteSpace(g.Fields[EEASTUDENTGRADESFIELDS.cstgGradeType].ToString()))
                                {
                                    grade.GradeType = g.StaticEntryField[EEASTUDENTGRADESFIELDS.cstgGradeType];
                                }
                                grade.TranslatedGrade = ConvertValue<string>(g.Fields[EEASTUDENTGRADESFIELDS.cstgTranslatedGrade]);
                            }
                            else
                            {
                                grade.EA7MarkingColumnID = null;
                                grade.EA7StudentGradeID = null;
                                grade.EA7TranslationTableEntryID = null;
                                grade.GradeType = null;
                                grade.TranslatedGrade = null;
                            }
                            // Name and student ID are taken from the loaded course whenever
                            // loading succeeded, even when the grade itself was cleared or not
                            // found.
                            grade.NameForDisplay = ConvertValue<string>(sc.Fields[EEASTUDENTCOURSESFields.stuNAME]);
                            grade.EA7StudentID = ConvertValue<int?>(sc.Fields[EEASTUDENTCOURSESFields.stuID]);
                        }
                        else
                        {
                            grade.Message = "ea7_student_course_id is required.";
                        }
                    }
                    catch (Exception ex)
                    {
                        // A violation of the unique index on student course and marking column
                        // becomes a readable duplicate message. The check is a substring match on
                        // the exception text, so any other failure passes its own message through.
                        if (ex.Message.Contains("IX_EA7STUDENTGRADES_EA7STUDENTCOURSESID_EA7MARKINGCOLUMNSID_UC")
                            && grade.EA7StudentCourseID != null && grade.EA7MarkingColumnID != null)
                        {
                            grade.Message = $"A grade record already exists for ea7_student_course_id:{grade.EA7StudentCourseID.Value} and ea7_marking_column_id:{grade.EA7MarkingColumnID.Value}.";
                        }
                        else
                        {
                            grade.Message = ex.Message;
                        }
                    }
                    finally
                    {
                        // g and grds are released without a null check, while sc is closed only
                        // when it was created.
                        ComHelper.ReleaseComObject(g);
                        ComHelper.ReleaseComObject(grds);
                        if (sc != null)
                        {
                            sc.CloseDown();
                            ComHelper.ReleaseComObject(sc);
                        }

                        rtnList.Add(grade);
                    }
                }

                // Record IDs for all returned items are filled in from their student IDs after
                // every item has been processed.
                rtnList.ConvertToStudentIDTranslatorList().EA7RecordIDFromEA7StudentID(EEContext);
            }

            return rtnList;
        }

        /// <summary>
        /// Gets FA/Web Grades by ea7_class_id and ea7_marking_column_id
        /// </summary>
        /// <param name="ea7ClassTermID"></param>
        /// <param name="ea7MarkingColumnID"></param>
        /// <returns></returns>
        internal IList<FAWebGrade> GetFAWebGradesByClassMC(int ea7ClassTermID, int ea7MarkingColumnID)
        {
            var rtnList = new List<FAWebGrade>();

            if (EEContext != null)
            {
                // Declared outside the try so that the finally can close the gradebook collection
                // if it was created.
                cEAStudGradeBookGrades grades = null;
                try
                {
                    // The term ID from the class query is not used here, so only columns 0 and 2
                    // are read.
                    int ea7ClassID = 0;
                    int ea7SessionID = 0;

                    using (var objConn = new EEContext.EEWebServiceRoleConn(EEContext))
                    {
                        using (var cmd = objConn.Conn.CreateCommand())
                        {
                            //Get the class info
                            cmd.CommandType = CommandType.Text;
                            cmd.CommandText = SQLClassInfo;
                            cmd.Parameters.Add(new SqlParameter("@ea7ClassTermID", SqlDbType.Int) { Value = ea7ClassTermID });
                            using (var reader = cmd.ExecuteReader())
                            {
                                if (reader.Read())
                                {
                                    ea7ClassID = Utility.ConvertDatabaseValue<int>(reader.GetValue(0));
                                    ea7SessionID = Utility.ConvertDatabaseValue<int>(reader.GetValue(2));
                                }
                            }
                        }

                        int returnValue = 0;

                        // The course grading info procedure is keyed by class, session and marking
                        // column. Its first row supplies the post status that every roster entry
                        // receives, and this call sits outside any catch, so a failure here
                        // reaches the caller.
                        var gradingInfoRows = SPWrap.WebServCourseGradingInfoGrade.WrapperRoutines.ExecuteSP(objConn.Conn, ea7ClassID, ea7SessionID, ea7MarkingColumnID, ref returnValue);
                        int gradePostStatus = gradingInfoRows[0].GradePostStatus;

                        // The FA/Web roster procedure returns the students for the same keys, and
                        // each student becomes one FAWebGrade before any gradebook values are
                        // known.
                        var faWebStudents = SPWrap.WebServFAWebStudents.WrapperRoutines.ExecuteSP(objConn.Conn, ea7ClassID, ea7SessionID, ea7MarkingColumnID, ref returnValue);
                        foreach (var r in faWebStudents)
                        {
                            var x = new FAWebGrade()
                            {
                                EA7ClassTermID = ea7ClassTermID,
                                EA7MarkingColumnID = ea7MarkingColumnID,
                                EA7RecordID = r.EA7RecordID,
                                EA7StudentID = r.EA7StudentID,
                                EA7StudentCourseID = r.EA7StudentCourseID,
                                NameForDisplay = r.NameForDisplay,
                                GradePostStatus = gradePostStatus
                            };
                            rtnList.Add(x);
                        }
                    }

                    #region GradeBook
                    var sessionContext = EEContext.SessionContext;
                    grades = ComHelper.CreateInSameApartment<cEAStudGradeBookGrades>(sessionContext, ComHelper.ProgId.cEAStudentGradebookGrades);
                    cEAGradeBookRows gradeBookRows = null;
                    // The gradebook collection is keyed by class and marking column only, and its
                    // rows are then merged into the roster by student ID.
                    grades.Init(ref sessionContext, ea7ClassID, ea7MarkingColumnID, false, TopViewFilter_EAStudentGradebookGrade.byStudent, ref gradeBookRows, 0, false);

                    foreach (cEAStudGradebookGrade mcGrade in grades)
                    {
                        FAWebGrade x = null;
                        try
                        {
                            // The student ID field is converted again for each roster entry
                            // compared, and the first entry with that student ID receives this
                            // gradebook row.
                            x = rtnList.Find(fg => fg.EA7StudentID == ConvertValue<int?>(mcGrade.Fields[eEAStudentGradebookGradeFields.ssgbgStudentID]));
                            // A gradebook row with no roster match still appears in the result,
                            // flagged with a Message. Its EA7StudentCourseID is taken from the
                            // scheduled class field.
                            if (x == null)
                            {
                                x = new FAWebGrade()
                                {
                                    EA7ClassTermID = ea7ClassTermID,
                                    EA7MarkingColumnID = ea7MarkingColumnID,
                                    EA7StudentID = ConvertValue<int?>(mcGrade.Fields[eEAStudentGradebookGradeFields.ssgbgStudentID]),
                                    EA7StudentCourseID = ConvertValue<int>(mcGrade.Fields[eEAStudentGradebookGradeFields.ssgbgScheduledClassID]),
                                    Message = "Student may be dropped or withdrawn."
                                };
                                rtnList.Add(x);
                            }

                            // If a student has several gradebook rows, the later row's date, ID
                            // and grade overwrite the earlier one's on the same entry.
                            x.DateChanged = ConvertValue<DateTime?>(mcGrade.Fields[eEAStudentGradebookGradeFields.ssgbgLastUpdateDate]);
                            x.EA7StudentGradebookGradeID = ConvertValue<int?>(mcGrade.Fields[eEAStudentGradebookGradeFields.ssgbgSTUDENTGRADEBOOKGRADEID]);
                            x.Grade = ConvertValue<string>(mcGrade.Fields[eEAStudentGradebookGradeFields.ssgbgGrade]);

                        }
                        catch (Exception ex)
                        {
                            // A failure on one row is noted on its entry when the entry exists,
                            // and the merge continues.
                            if (x != null)
                                x.Message = ex.Message;
                        }
                    }

                    // Record info for all entries, including the added unmatched ones, is filled
                    // in from student IDs after the merge.
                    rtnList.ConvertToStudentIDTranslatorList().EA7RecordInfoFromEA7StudentID(EEContext);
                    #endregion
                }
                finally
                {
                    if (grades != null)
                    {
                        grades.CloseDown();
                        ComHelper.ReleaseComObject(grades);
                    }
                }
            }

            return rtnList;
        }


        /// <summary>
        /// Returns at most one row for the class term, with class ID, term ID and session ID in
        /// that column order; the session comes from the term joined on EA7TermsID. Callers read
        /// the columns by index, so reordering the select list changes what they read.
        /// </summary>
        private const string SQLClassInfo = "select ct.EA7ClassesID, ct.EA7TermsID, t.EA7SessionsID from dbo.EA7ClassTerms ct inner join dbo.EA7Terms t on ct.EA7TermsID = t.EA7TermsID where ct.EA7ClassTermsID = @ea7ClassTermID ";

        /// <summary>
        /// Posts FA/Web Grades by ea7_class_terms_id, ea7_marking_column_id, list of ea7_student_id
        /// </summary>
        /// <param name="grades"></param>
        /// <returns></returns>
        internal IList<FAWebGrade> PostFAWebGradesByClassMC(FAWebGradeList grades)
        {
            var rtnList = new List<FAWebGrade>();

            if (EEContext != null)
            {
                var sessionContext = EEContext.SessionContext;
                // These values are cached across items. They describe the class term and marking
                // column of the last item that passed validation, and they are reloaded only when
                // either ID changes.
                int ea7ClassID = 0;
                int ea7ClassTermID = 0;
                int ea7CourseGradingInfoGradeId = 0;
                int ea7MarkingColumnId = 0;
                int ea7SessionID = 0;
                int gradePostStatus = 0;
                bool canEditMc = false;
                bool canAccessAY = false;
                // One gradebook collection is kept open for the current class term and marking
                // column and replaced when they change. The outer finally closes whichever
                // collection is left.
                cEAStudGradeBookGrades gradebookGrades = null;
                cEAStudGradebookGrade gradebookGrade = null;
                try
                {
                    // Items are validated in the order class term, marking column, student course,
                    // and only the first missing one is reported.
                    foreach (var grade in grades.Items)
                    {
                        if (grade.EA7ClassTermID == null)
                        {
                            grade.Message = "ea7_class_id is required.";
                            rtnList.Add(grade);
                        }
                        else if (grade.EA7MarkingColumnID == null)
                        {
                            grade.Message = "ea7_marking_column_id is required.";
                            rtnList.Add(grade);
                        }
                        else if (grade.EA7StudentCourseID == null)
                        {
                            grade.Message = "ea7_student_course_id is required.";
                            rtnList.Add(grade);
                        }
                        else
                        {
                            // A reload happens on each change of class term or marking column
                            // between consecutive valid items. Example: (A,M1),(A,M1),(B,M1) loads
                            // twice, while (A,M1),(B,M1),(A,M1) loads three times. Both caches
                            // start at 0, so the first valid item with a non-zero ID triggers a
                            // load.
                            if ((ea7ClassTermID != grade.EA7ClassTermID.Value) || (ea7MarkingColumnId != grade.EA7MarkingColumnID.Value))
                            {
                                ea7ClassID = 0;
                                ea7SessionID = 0;
                                using (var objConn = new EEContext.EEWebServiceRoleConn(EEContext))
                                {
                                    using (var cmd = objConn.Conn.CreateCommand())
                                    {
                                        //Get the class info
                                        cmd.CommandType = CommandType.Text;
                                        cmd.CommandText = SQLClassInfo;
                                        cmd.Parameters.Add(new SqlParameter("@ea7ClassTermID", SqlDbType.Int) { Value = grade.EA7ClassTermID.Value });
                                        using (var reader = cmd.ExecuteReader())
                                        {
                                            if (reader.Read())
                                            {
                                                ea7ClassID = Utility.ConvertDatabaseValue<int>(reader.GetValue(0));
                                                ea7SessionID = Utility.ConvertDatabaseValue<int>(reader.GetValue(2));
                                            }
                                        }
                                    }

                                    int returnValue = 0;
                                    // This lookup is outside the per-item try. If it throws, the
                                    // exception ends the whole method and later items are not
                                    // processed.
                                    var gradingInfoRows = SPWrap.WebServCourseGradingInfoGrade.WrapperRoutines.ExecuteSP(objConn.Conn, ea7ClassID, ea7SessionID, grade.EA7MarkingColumnID.Value, ref returnValue);
                                    ea7CourseGradingInfoGradeId = gradingInfoRows[0].EA7CourseGradingInfoGradeID;
                                    gradePostStatus = gradingInfoRows[0].GradePostStatus;
                                    // The two permission flags are stored as numbers, and any
                                    // non-zero value counts as allowed.
                                    canEditMc = gradingInfoRows[0].CanEditMC != 0;
                                    canAccessAY = gradingInfoRows[0].CanAccessAY != 0;
                                }

                                // The previous collection is closed and released before its
                                // replacement is created, so only one is open at a time.
                                if (gradebookGrades != null)
                                {
                                    gradebookGrades.CloseDown();
                                    ComHelper.ReleaseComObject(gradebookGrades);
                                    gradebookGrades = null;
                                }
                                gradebookGrades = ComHelper.CreateInSameApartment<cEAStudGradeBookGrades>(sessionContext, ComHelper.ProgId.cEAStudentGradebookGrades);
                                cEAGradeBookRows gradeBookRows = null;
                                gradebookGrades.Init(ref sessionContext, ea7ClassID, grade.EA7MarkingColumnID.Value, false, TopViewFilter_EAStudentGradebookGrade.byStudent, ref gradeBookRows, 0, false);
                            }

                            // The cache keys are updated even when no reload was needed, so the
                            // next item is compared against this one.
                            ea7ClassTermID = grade.EA7ClassTermID.Value;
                            ea7MarkingColumnId = grade.EA7MarkingColumnID.Value;

                            if (gradebookGrades != null)
                            {
                                bool dirty = false;
                                // Post status, column editability and academic-year access are
                                // checked in that order, using the values cached for the item's
                                // class term and column. A blocked item is returned with a
                                // Message, and nothing is written.
                                if (gradePostStatus == 3 /*Posted completed*/)
                                {
                                    grade.Message = "Grades in a marking column with a Post Status of Posted cannot be submitted in a POST.";
                                    rtnList.Add(grade);
                                }
                                else if (!canEditMc)
                                {
                                    grade.Message = "Grades in a marking column marked as not editable by Supervisor in FAWeb cannot be submitted in a POST.";
                                    rtnList.Add(grade);
                                }
                                else if (!canAccessAY)
                                {
                                    grade.Message = "Grades for an academic year marked as not allowed access by Supervisor in FAWeb cannot be submitted in a POST.";
                                    rtnList.Add(grade);
                                }
                                else
                                {
                                    try
                                    {
                                        if (grade.EA7StudentGradebookGradeID != null)
                                        {
                                            // A null from Item is reported as a missing record,
                                            // and any exception from it falls to the catch below.
                                            gradebookGrade = gradebookGrades.Item(grade.EA7StudentGradebookGradeID.Value.ToString(CultureInfo.InvariantCulture));
                                            if (gradebookGrade == null)
                                            {
                                                grade.Message = $"A grade record with ea7_student_gradebook_grade_id:{grade.EA7StudentGradebookGradeID.Value} does not exist for ea7_class_id:{grade.EA7ClassTermID.Value}, ea7_marking_column_id:{grade.EA7MarkingColumnID.Value}.";
                                            }
                                            else
                                            {
                                                // A blank grade clears the stored grade to null.
                                                // Otherwise the text is written through the
                                                // IBBOverride setter with the DateSerial argument,
                                                // the same way as for new rows.
                                                if (string.IsNullOrWhiteSpace(grade.Grade))
                                                    ((IBBOverride)gradebookGrade).set_Fields((int)eEAStudentGradebookGradeFields.ssgbgGrade, "DateSerial", null);
                                                else
                                                    ((IBBOverride)gradebookGrade).set_Fields((int)eEAStudentGradebookGradeFields.ssgbgGrade, "DateSerial", grade.Grade);
                                                // Only a change reported by the object triggers a
                                                // save.
                                                dirty = ((IBBDataObject)gradebookGrade).Dirty;
                                            }
                                        }
                                        else
                                        {
                                            // A new gradebook grade is only created when a grade
                                            // is supplied, so a blank grade with no ID is returned
                                            // unchanged.
                                            if (!String.IsNullOrWhiteSpace(grade.Grade))
                                            {
                                                // A missing or non-positive student ID is filled in
                                                // from the item's record ID before the new row is
                                                // built.
                                                if (!(grade.EA7StudentID > 0))
                                                    grade.EA7StudentIDFromEA7RecordID(EEContext);

                                                dirty = true;
                                                gradebookGrade = ComHelper.CreateInSameApartment<cEAStudGradebookGrade>(sessionContext, ComHelper.ProgId.cEAStudentGradebookGrade);
                                                gradebookGrade.Init(ref sessionContext);
                                                // The new row is tied to the class ID and course
                                                // grading info grade ID cached at the last reload,
                                                // plus the item's marking column, student course and
                                                // student.
                                                gradebookGrade.set_Fields(eEAStudentGradebookGradeFields.ssgbgClassesID, ea7ClassID);
                                                gradebookGrade.set_Fields(eEAStudentGradebookGradeFields.ssgbgMarkingColumnsID, grade.EA7MarkingColumnID);
                                                gradebookGrade.set_Fields(eEAStudentGradebookGradeFields.ssgbgScheduledClassID, grade.EA7StudentCourseID);
                                                gradebookGrade.set_Fields(eEAStudentGradebookGradeFields.ssgbgCourseGradingInfoGradeID, ea7CourseGradingInfoGradeId);
                                                gradebookGrade.set_Fields(eEAStudentGradebookGradeFields.ssgbgStudentID, grade.EA7StudentID);
                                                ((IBBOverride)gradebookGrade).set_Fields((int)eEAStudentGradebookGradeFields.ssgbgGrade, "DateSerial", grade.Grade);
                                            }
                                        }

                                        if (dirty)
                                        {
                                            // After saving, the ID, stored grade and last update
                                            // date are read back, so the response shows what was
                                            // stored.
                                            gradebookGrade.Save();
                                            grade.EA7StudentGradebookGradeID = ConvertValue<int?>(gradebookGrade.Fields[eEAStudentGradebookGradeFields.ssgbgSTUDENTGRADEBOOKGRADEID]);
                                            grade.Grade = ConvertValue<string>(gradebookGrade.Fields[eEAStudentGradebookGradeFields.ssgbgGrade]);
                                            grade.DateChanged = ConvertValue<DateTime?>(gradebookGrade.Fields[eEAStudentGradebookGradeFields.ssgbgLastUpdateDate]);
                                        }
                                    }
                                    catch (Exception ex)
                                    {
                                        // A duplicate on the unique index over class, marking
                                        // column and student becomes a readable Message when the
                                        // class term, column and record ID are all present. Other
                                        // errors keep their own text.
                                        if (ex.Message.Contains("IX_EA7STUDENTGRADEBOOKGRADE_EA7CLASSESID_EA7MARKINGCOLUMNSID_EA7STUDENTSID_C_U")
                                            && grade.EA7ClassTermID != null && grade.EA7MarkingColumnID != null && grade.EA7RecordID != null)
                                        {
                                            grade.Message = $"An FAWeb grade record already exists for ea7_class_id:{grade.EA7ClassTermID.Value} and ea7_marking_column_id:{grade.EA7MarkingColumnID.Value} and ea7_record_id:{grade.EA7RecordID.Value}.";
                                        }
                                        else
                                        {
                                            grade.Message = ex.Message;
                                        }
                                    }
                                    finally
                                    {
                                        // The single grade object is closed and cleared after each
                                        // item, so the next item starts with none.
                                        if (gradebookGrade != null)
                                        {
                                            gradebookGrade.CloseDown();
                                            ComHelper.ReleaseComObject(gradebookGrade);
                                            gradebookGrade = null;
                                        }

                                        // Items that reach the permission checks are added exactly
                                        // once, here or in one of the blocked branches above.
                                        rtnList.Add(grade);
                                    }
                                }
                            }
                        }
                    }
                }
                finally
                {
                    // Closes whichever gradebook collection is still open, including after an
                    // exception from a lookup.
                    if (gradebookGrades != null)
                    {
                        gradebookGrades.CloseDown();
                        ComHelper.ReleaseComObject(gradebookGrades);
                    }
                }
            }

            return rtnList;
        }
    }
}
