/*
 * Reads school scheduling data from stored procedures and turns it into DTO object trees: academic
 * years with sessions and terms, classes with faculty and students, class roster changes, and
 * courses with grade levels, department and course-type filters and scheduling restrictions. Each
 * method follows the same path: it returns an empty list when EEContext is null; otherwise it
 * reads request options from the credentials through RequestFilterHelper, opens an
 * EEWebServiceRoleConn, runs one procedure and maps its result sets. Two mapping styles are used.
 * Raw SqlDataReader loops walk the result sets in a fixed order with NextResult and attach child
 * rows to parents by ID. Typed SPResultCollection objects expose ResultSet, ResultSet1 and so on
 * as lists that are joined with LINQ. The only state carried between calls is the credentials
 * handed to the constructor, read back as _credentials.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using Eltelix.WebServices.EE.DTO;
using Eltelix.WebServices.EE.SPWrap;

namespace Eltelix.WebServices.EE.Adapter.Requests
{
    /// <summary>
    /// Sealed request type that groups the scheduling queries; every method opens and disposes its
    /// own connection, so an instance can serve several calls in a row.
    /// </summary>
    internal sealed class ScheduleRequest : RequestBase
    {
        /// <summary>
        /// The credentials go to RequestBase, which supplies _credentials and EEContext; every
        /// query method reads its filters and paging options from them.
        /// </summary>
        internal ScheduleRequest(ContextCredentials credentials)
            : base(credentials)
        {
        }

        /// <summary>
        /// Builds a three-level tree (academic year, then session, then term) from one procedure
        /// call that takes the given year. Result sets must come in this order: years, sessions
        /// (column 0 year ID, 1 session ID, 2 name), terms (column 0 year ID, 1 session ID, 2 term
        /// ID, 3 name). The child sets are joined to the parents already read, so the years must
        /// come first.
        /// </summary>
        internal IList<AcademicYear> GetAcademicYears(int year)
        {
            // Initialize the collection to be returned.
            List<AcademicYear> academicYears = new List<AcademicYear>();

            // Without a context no database call is made and the caller gets an empty, non-null
            // list.
            if (this.EEContext != null)
            {
                // Open a DB connection.
                using (EEContext.EEWebServiceRoleConn dbWrap = new EEContext.EEWebServiceRoleConn(this.EEContext))
                {
                    // The command, reader and connection are nested in using blocks, so all three
                    // are disposed in reverse order even if mapping throws part-way through.
                    using (SqlCommand cmd = SPWrap.WebServAcademicYears.WrapperRoutines.CreateSQLCommand(dbWrap.Conn, year))
                    {
                        using (SqlDataReader reader = cmd.ExecuteReader())
                        {
                            // Process the first result set, and create academic years.
                            while (reader.Read())
                            {
                                // Columns 0 to 6 map by position; the year ID is read as a
                                // non-nullable int, while the school and both dates may be null.
                                AcademicYear newAcademicYear = new AcademicYear
                                {
                                    EA7AcademicYearID = this.ConvertValue<int>(reader.GetValue(0)),
                                    ShortDesc = this.ConvertValue<string>(reader.GetValue(1)),
                                    Description = this.ConvertValue<string>(reader.GetValue(2)),
                                    SchoolID = this.ConvertValue<int?>(reader.GetValue(3)),
                                    SchoolName = this.ConvertValue<string>(reader.GetValue(4)),
                                    StartDate = this.ConvertValue<DateTime?>(reader.GetValue(5)),
                                    EndDate = this.ConvertValue<DateTime?>(reader.GetValue(6))
                                };

                                academicYears.Add(newAcademicYear);
                            }

                            // Caches the last matched year across both child loops; it is declared
                            // outside the session block so the term loop can reuse whatever year
                            // the session loop ended on.
                            AcademicYear currentAcademicYear = null;

                            // Process the second result set, and create sessions.
                            if (reader.NextResult())
                            {
                                while (reader.Read())
                                {
                                    Session newSession = new Session
                                    {
                                        EA7SessionID = this.ConvertValue<int?>(reader.GetValue(1)),
                                        Name = this.ConvertValue<string>(reader.GetValue(2))
                                    };

                                    // Column 0 of each session row is the parent year's ID and is
                                    // the only link back to the first result set.
                                    int? academicYearID = this.ConvertValue<int?>(reader.GetValue(0));
                                    // Find is only called when the year ID changes from the
                                    // previous row. For rows with year IDs 5, 5, 7, Find runs
                                    // twice. Rows that are not grouped by year still attach
                                    // correctly; they just cause more lookups.
                                    if ((currentAcademicYear == null) ||
                                        (currentAcademicYear.EA7AcademicYearID != academicYearID))
                                    {
                                        currentAcademicYear = academicYears.Find(o => o.EA7AcademicYearID == academicYearID);
                                    }
                                    
                                    // A session whose year was not in the first result set is
                                    // dropped without notice.
                                    if (currentAcademicYear != null)
                                    {
                                        // Sessions is created on first use, so a year with no
                                        // session rows keeps a null Sessions rather than an empty
                                        // list.
                                        if (currentAcademicYear.Sessions == null)
                                        {
                                            currentAcademicYear.Sessions = new List<Session>();
                                        }

                                        currentAcademicYear.Sessions.Add(newSession);
                                    }
                                }
                            }

                            // Same caching idea as currentAcademicYear, but for the session that
                            // the term rows point at.
                            Session currentSession = null;

                            // Process the third result set, and create terms.
                            if (reader.NextResult())
                            {
                                while (reader.Read())
                                {
                                    Term newTerm = new Term
                                    {
                                        EA7TermID = this.ConvertValue<int?>(reader.GetValue(2)),
                                        Name = this.ConvertValue<string>(reader.GetValue(3))
                                    };

                                    // Term rows carry their year ID in column 0 as well, so the
                                    // year is resolved again before the session is looked up
                                    // inside it.
                                    int? academicYearID = this.ConvertValue<int?>(reader.GetValue(0));
                                    if ((currentAcademicYear == null) ||
                                        (currentAcademicYear.EA7AcademicYearID != academicYearID))
                                    {
                                        currentAcademicYear = academicYears.Find(o => o.EA7AcademicYearID == academicYearID);
                                    }

                                    if (currentAcademicYear != null)
                                    {
                                        // The session is only searched within the matched year's
                                        // Sessions list, using column 1 of the term row.
                                        int? sessionID = this.ConvertValue<int?>(reader.GetValue(1));
                                        if ((currentSession == null) ||
                                            (currentSession.EA7SessionID != sessionID))
                                        {
                                            currentSession = currentAcademicYear.Sessions.Find(o => o.EA7SessionID == sessionID);
                                        }

                                        // A term whose session cannot be found is discarded, as is
                                        // one whose year is missing.
                                        if (currentSession != null)
                                        {
                                            // Terms is also created lazily, so a session with no
                                            // term rows keeps a null Terms.
                                            if (currentSession.Terms == null)
                                            {
                                                currentSession.Terms = new List<Term>();
                                            }

                                            currentSession.Terms.Add(newTerm);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }

            // Holds only the years from the first result set, each carrying whatever sessions and
            // terms were attached.
            return academicYears;
        }

        /// <summary>
        /// Returns the classes for one year, session and term, optionally paged, with faculty and
        /// students attached from the second and third result sets. Children are matched to classes
        /// by the class term ID in column 0, in the same way as GetAcademicYears.
        /// </summary>
        internal IList<ClassTerm> GetClasses(int ea7AcademicYearID, int ea7SessionID, int ea7TermID)
        {
            // Initialize the collection to be returned.
            List<ClassTerm> classes = new List<ClassTerm>();

            // A null context skips the query and an empty list is returned.
            if (this.EEContext != null)
            {
                // Paging.
                int page = RequestFilterHelper.GetPage(_credentials);
                // Paging only applies when both page and page size are positive; otherwise start
                // and end stay 0 and are passed to the procedure as they are.
                int pageSize = RequestFilterHelper.GetPageSize(_credentials);
                bool paging = (page > 0 && pageSize > 0);
                int start = 0;
                int end = 0;
                if (paging)
                {
                    // Page numbers are 1-based and give an inclusive row range. With page 3 and
                    // page size 20, start is 41 and end is 60.
                    start = (page - 1) * pageSize + 1;
                    end = page * pageSize;
                }

                // Open a DB connection.
                using (EEContext.EEWebServiceRoleConn dbWrap = new EEContext.EEWebServiceRoleConn(this.EEContext))
                {
                    // Only the three IDs and the paging bounds come from the caller. The remaining
                    // arguments are fixed: SqlDateTime.MinValue for both date parameters, 0, and
                    // empty strings. SqlDateTime.MinValue is used because DateTime.MinValue lies
                    // outside the SQL datetime range.
                    using (SqlCommand cmd = SPWrap.WebServClasses.WrapperRoutines.CreateSQLCommand(dbWrap.Conn, ea7AcademicYearID, ea7SessionID, ea7TermID, SqlDateTime.MinValue.Value, 0, string.Empty, string.Empty, start, end, SqlDateTime.MinValue.Value, string.Empty))
                    {
                        using (SqlDataReader reader = cmd.ExecuteReader())
                        {
                            // Process the first result set, and create classes.
                            while (reader.Read())
                            {
                                // Class rows map columns 0 to 6 by position; the term ID and term
                                // name appear on each class row.
                                ClassTerm newClassTerm = new ClassTerm
                                {
                                    EA7ClassTermID = this.ConvertValue<int?>(reader.GetValue(0)),
                                    EA7CourseID = this.ConvertValue<int?>(reader.GetValue(1)),
                                    CourseID = this.ConvertValue<string>(reader.GetValue(2)),
                                    CourseName = this.ConvertValue<string>(reader.GetValue(3)),
                                    Section = this.ConvertValue<string>(reader.GetValue(4)),
                                    EA7TermID = this.ConvertValue<int?>(reader.GetValue(5)),
                                    EA7TermName = this.ConvertValue<string>(reader.GetValue(6))
                                };

                                classes.Add(newClassTerm);
                            }

                            // Caches the last matched class so consecutive faculty or student rows
                            // for the same class skip the List.Find call.
                            ClassTerm currentClassTerm = null;

                            // Process the second result set, and create faculty.
                            if (reader.NextResult())
                            {
                                while (reader.Read())
                                {
                                    // Faculty rows read columns 1 to 3; column 0 is the owning
                                    // class term ID, read separately below.
                                    Faculty newPerson = new Faculty
                                    {
                                        EA7RecordID = this.ConvertValue<int?>(reader.GetValue(1)),
                                        NameForDisplay = this.ConvertValue<string>(reader.GetValue(2)),
                                        DateChanged = this.ConvertValue<DateTime?>(reader.GetValue(3))
                                    };

                                    // The key is read as a non-nullable int and compared with the
                                    // nullable EA7ClassTermID, so a class whose ID is null never
                                    // matches.
                                    int ea7ClassTermID = this.ConvertValue<int>(reader.GetValue(0));
                                    if ((currentClassTerm == null) ||
                                        (currentClassTerm.EA7ClassTermID != ea7ClassTermID))
                                    {
                                        currentClassTerm = classes.Find(o => o.EA7ClassTermID == ea7ClassTermID);
                                    }

                                    // Faculty rows for classes outside the first result set, such
                                    // as those on another page, are skipped.
                                    if (currentClassTerm != null)
                                    {
                                        // Faculty is created lazily, so a class with no faculty
                                        // rows returns a null Faculty.
                                        if (currentClassTerm.Faculty == null)
                                        {
                                            currentClassTerm.Faculty = new List<Faculty>();
                                        }

                                        currentClassTerm.Faculty.Add(newPerson);
                                    }
                                }
                            }

                            // Process the third result set, and create students.
                            if (reader.NextResult())
                            {
                                // Clears the cache before student rows. Because the comparison
                                // below checks the ID, a stale value would still be replaced when
                                // the ID differs.
                                currentClassTerm = null;

                                while (reader.Read())
                                {
                                    // Student rows read columns 1, 2, 4 and 5; column 3 is not
                                    // mapped here.
                                    Student newStudent = new Student
                                    {
                                        EA7RecordID = this.ConvertValue<int?>(reader.GetValue(1)),
                                        NameForDisplay = this.ConvertValue<string>(reader.GetValue(2)),
                                        DateChanged = this.ConvertValue<DateTime?>(reader.GetValue(4)),
                                        GradeLevel = this.ConvertValue<string>(reader.GetValue(5))
                                    };

                                    // As with faculty, column 0 links the student to its class.
                                    int ea7ClassTermID = this.ConvertValue<int>(reader.GetValue(0));
                                    if ((currentClassTerm == null) ||
                                        (currentClassTerm.EA7ClassTermID != ea7ClassTermID))
                                    {
                                        currentClassTerm = classes.Find(o => o.EA7ClassTermID == ea7ClassTermID);
                                    }

                                    // Students whose class was not returned in the first result
                                    // set are dropped.
                                    if (currentClassTerm != null)
                                    {
                                        // Students is created lazily, so a class with no student
                                        // rows keeps it null.
                                        if (currentClassTerm.Students == null)
                                        {
                                            currentClassTerm.Students = new List<Student>();
                                        }

                                        currentClassTerm.Students.Add(newStudent);
                                    }
                                }
                            }
                        }
                    }
                }
            }

            // Holds only the classes from the first result set; their child lists are null when no
            // rows matched.
            return classes;
        }

        /// <summary>
        /// Get a class to include in integration.
        /// </summary>
        /// <param name="ea7ClassTermID">Class to Get</param>
        /// <returns></returns>
        internal IList<ClassTerm> GetClass(int ea7ClassTermID)
        {
            // Initialize the collection to be returned.
            List<ClassTerm> classes = new List<ClassTerm>();

            // Builds a single ClassTerm with its people, phones and addresses. The list always
            // holds exactly one class when a context exists and is empty otherwise. Request
            // options read from the credentials control bio output, which phone contact types to
            // keep, and the address type and date, which are passed to the procedure rather than
            // applied here.
            if (this.EEContext != null)
            {
                // Return bio fields?
                bool includeBio = RequestFilterHelper.GetIncludeBio(_credentials);

                // Did the customer specify a constituency to filter on?
                RequestFilter filterContactType = RequestFilterHelper.GetFilter(_credentials, FilterTypes.ContactType);

                // Did the customer specify an address type to filter on?
                string addressTypeFilter = RequestFilterHelper.GetAddressTypeFilter(_credentials);

                // Did the customer specify an address date to filter on?
                DateTime addressDateFilter = RequestFilterHelper.GetAddressDateFilter(_credentials);

                // Open a DB connection.
                using (EEContext.EEWebServiceRoleConn dbWrap = new EEContext.EEWebServiceRoleConn(this.EEContext))
                {
                    // Call the stored procedure wrapper to get the data for this class.
                    int returnValue = 0;
                    // ExecuteSP returns every result set already materialized as typed lists. The
                    // address type and date filters are applied by the procedure, which is why
                    // addresses are not filtered again below.
                    SPWrap.WebServClass.SPResultCollection results = SPWrap.WebServClass.WrapperRoutines.ExecuteSP(dbWrap.Conn,
                        ea7ClassTermID, addressDateFilter, addressTypeFilter, ref returnValue);

                    // First result set contains class info. 
                    ClassTerm newClassTerm = new ClassTerm
                    {
                        EA7ClassTermID = results.ResultSet[0].EA7ClassTermID,
                        EA7CourseID = results.ResultSet[0].EA7CourseID,
                        CourseID = results.ResultSet[0].CourseID,
                        CourseName = results.ResultSet[0].CourseName,
                        Section = results.ResultSet[0].Section
                    };

                    // The class is added before its people are built; the loop below fills the
                    // same instance by reference.
                    classes.Add(newClassTerm);

                    // Second result set contains constituents in class.
                    // Note that you should never rely on result sets always coming back in the expected order because this is a DB query.
                    foreach (SPWrap.WebServClass.ResultRow1 classData in results.ResultSet1)
                    {
                        // Keeps a typed Student reference so GradeLevel can be set later without
                        // casting; it stays null for faculty.
                        Student student = null;

                        // The shared Person reference lets the bio, phone and address code below
                        // run once for both faculty and students.
                        Person newPerson;

                        // 8 is standard faculty record type -> create a faculty member
                        if ((classData.RecordType & 8) == 8)
                        {
                            newPerson = new Faculty();
                        }
                        else // not faculty -> create student
                        {
                            student = new Student();
                            newPerson = student;
                        }

                        // These three fields are copied for every person whether or not bio output
                        // was requested.
                        newPerson.EA7RecordID = classData.EA7RecordID;
                        newPerson.NameForDisplay = classData.NameForDisplay;
                        newPerson.DateChanged = classData.DateChanged;

                        // Bio is only attached when the credentials ask for it; otherwise
                        // Person.Bio is left unset.
                        if (includeBio)
                        {
                            newPerson.Bio = new Bio()
                            {
                                BirthDate = classData.Birthdate,
                                Deceased = ReturnBoolOnlyIfTrue(classData.Deceased),
                                FirstName = ReturnNullForBlankString(classData.FirstName),
                                ImportID = ReturnNullForBlankString(classData.ImportID),
                                LastName = classData.LastName,
                                MiddleName = ReturnNullForBlankString(classData.MiddleName),
                                Nickname = ReturnNullForBlankString(classData.Nickname),
                                OnlineUserID = ReturnNullForBlankString(classData.OnlineUserID),
                                RecordType = classData.RecordType,
                                Suffix = ReturnNullForBlankString(classData.Suffix),
                                Title = ReturnNullForBlankString(classData.Title),
                                UserDefinedID = ReturnNullForBlankString(classData.UserDefinedID)
                            };
                        }

                        // Add ContactInfo (phone numbers).
                        // Third result set contains phone numbers.
                        // Note that you should never rely on result sets always coming back in the expected order because this is a DB query.
                        if (filterContactType != null)
                        {
                            // Phones are only returned when a contact type filter was supplied;
                            // without one, no ContactInfos are built at all. Phone rows are joined
                            // by record ID, and .Value needs EA7RecordID to be non-null.
                            foreach (SPWrap.WebServClass.ResultRow2 phoneData in results.ResultSet2.Where(r => r.EA7RecordID == newPerson.EA7RecordID.Value))
                            {
                                // Only phones whose contact type ID appears in the filter's
                                // integer values are kept.
                                if (filterContactType.FilterValuesInt.Contains(phoneData.ContactTypeID))
                                {
                                    ContactInfo contactInfo = new ContactInfo
                                    {
                                        ID = phoneData.PhoneID,
                                        TypeID = phoneData.ContactTypeID,
                                        TypeValue = phoneData.ContactType,
                                        Value = phoneData.ContactNumber
                                    };

                                    // ContactInfos stays null for a person with no matching
                                    // phones.
                                    if (newPerson.ContactInfos == null)
                                    {
                                        newPerson.ContactInfos = new List<ContactInfo>();
                                    }

                                    newPerson.ContactInfos.Add(contactInfo);
                                }
                            }
                        }

                        // Add Addresses.
                        // Fourth result set contains addresses if address field respected/included.
                        // Note that you should never rely on result sets always coming back in the expected order because this is a DB query.
                        foreach (SPWrap.WebServClass.ResultRow3 addressData in results.ResultSet3.Where(r => r.EA7RecordID == newPerson.EA7RecordID.Value))
                        {
                            // Every address row for this person is kept; type and date filtering
                            // already happened in the procedure. PrimaryAddress maps to true for
                            // any non-zero value, so 1 and -1 both give Primary = true.
                            var newAddress = new Address()
                            {
                                AddressID = addressData.AddressID,
                                AddressBlock = ReturnNullForBlankString(addressData.AddressBlock),
                                AddressTypeID = addressData.AddressTypeID,
                                AddressTypeValue = ReturnNullForBlankString(addressData.AddressTypeValue),
                                City = ReturnNullForBlankString(addressData.City),
                                DateChanged = addressData.DateChanged,
                                Postcode = ReturnNullForBlankString(addressData.Postcode),
                                Primary = ((addressData.PrimaryAddress == 0) ? false : true),
                                State = ReturnNullForBlankString(addressData.State),
                                Country = new TableEntry()
                                {
                                    Name = addressData.CountryName,
                                    ShortName = addressData.CountryShortName
                                }
                            };

                            // Addresses is created on first use, so a person without address rows
                            // keeps a null Addresses.
                            if (newPerson.Addresses == null)
                            {
                                newPerson.Addresses = new List<Address>();
                            }

                            newPerson.Addresses.Add(newAddress);
                        }

                        // 8 is standard faculty record type -> create a faculty member
                        if ((classData.RecordType & 8) == 8)
                        {
                            if (newClassTerm.Faculty == null)
                            {
                                newClassTerm.Faculty = new List<Faculty>();
                            }

                            // The cast succeeds because the same RecordType test created a Faculty
                            // instance above.
                            newClassTerm.Faculty.Add((Faculty)newPerson);
                        }
                        else // not faculty -> create student
                        {
                            // Students is created as soon as one non-faculty row appears, even
                            // before the null check on student.
                            if (newClassTerm.Students == null)
                            {
                                newClassTerm.Students = new List<Student>();
                            }

                            // In this branch student was always assigned above; GradeLevel is only
                            // filled for students because Faculty has no such field.
                            if (student != null)
                            {
                                student.GradeLevel = ReturnNullForBlankString(classData.GradeLevel);
                                newClassTerm.Students.Add(student);
                            }
                        }
                    }
                }
            }

            // Holds the single class, with Faculty and Students left null when no matching people
            // were found.
            return classes;
        }

        /// <summary>
        /// Get class roster changes by class id.
        /// </summary>
        /// <param name="ea7ClassTermID">EA7ClassTermID of the class to get.</param>
        /// <returns>List of classes and changes to include.</returns>
        internal IList<ClassTerm> GetRosterChanges(int ea7ClassTermID)
        {
            // Initialize the collection to be returned.
            List<ClassTerm> classes = new List<ClassTerm>();

            // Returns one class with the students added to and dropped from its roster since the
            // RosterChanged filter date. Added students come from ResultSet1 and dropped students
            // from ResultSet2, and each gets the same mapping and optional bio. An empty list is
            // returned when there is no context.
            if (this.EEContext != null)
            {
                // Return bio fields?
                bool includeBio = RequestFilterHelper.GetIncludeBio(_credentials);

                // Use roster changed filter to see since what date
                RequestFilter filterRosterChanged = RequestFilterHelper.GetFilter(_credentials, FilterTypes.RosterChanged);
                // With no RosterChanged filter date, the earliest SQL datetime is sent, which is
                // the widest possible window.
                DateTime createModifyTimestamp = SqlDateTime.MinValue.Value;
                if (filterRosterChanged != null && filterRosterChanged.FilterValueDate.HasValue)
                {
                    createModifyTimestamp = filterRosterChanged.FilterValueDate.Value;
                }

                // Declared outside the using block; it is only assigned inside it and is then
                // added to the result list.
                ClassTerm classTerm = null;

                // Open a DB connection.
                using (EEContext.EEWebServiceRoleConn dbWrap = new EEContext.EEWebServiceRoleConn(this.EEContext))
                {
                    //Call the stored procedure wrapper to get the data for this class.
                    int returnValue = 0;
                    // Only the class term ID and the since-timestamp are sent; bio selection is
                    // applied afterwards in code, not by the procedure.
                    SPWrap.WebServClassRosterChanges.SPResultCollection results = SPWrap.WebServClassRosterChanges.WrapperRoutines.ExecuteSP(dbWrap.Conn, ea7ClassTermID,
                        createModifyTimestamp, ref returnValue);

                    //first result set contains the class info. 
                    //Note that you should never rely on result sets always coming back in the expected order because this is a DB query.
                    //Some DB queries could be optimized to combine their seperate SELECTS into 1 query and therefore 1 result set.
                    classTerm = new ClassTerm
                    {
                        EA7ClassTermID = results.ResultSet[0].EA7ClassTermID,
                        EA7CourseID = results.ResultSet[0].EA7CourseID,
                        CourseID = results.ResultSet[0].CourseID,
                        CourseName = results.ResultSet[0].CourseName,
                        Section = results.ResultSet[0].Section
                    };

                    // The class is added first, and StudentsAdded and StudentsDropped are filled
                    // on this same instance below.
                    classes.Add(classTerm);

                    // Set Students rostered during timeframe requested
                    foreach (var studentData in results.ResultSet1)
                    {
                        // ChangeType is cast to int to fit RosterChangeType; RosterChanged records
                        // when the roster entry changed, separate from the person's own
                        // DateChanged.
                        var student = new Student()
                        {
                            RosterChangeType = (int)studentData.ChangeType,
                            RosterDateChanged = studentData.RosterChanged,

                            EA7RecordID = studentData.EA7RecordID,
                            NameForDisplay = studentData.NameForDisplay,
                            DateChanged = studentData.DateChanged,
                            GradeLevel = ReturnNullForBlankString(studentData.GradeLevel)
                        };

                        // Whether we return bio details is controlled by the include bio setting of the credentials.
                        if (includeBio)
                        {
                            student.Bio = new Bio()
                            {
                                BirthDate = studentData.Birthdate,
                                Deceased = ReturnBoolOnlyIfTrue(studentData.Deceased),
                                FirstName = ReturnNullForBlankString(studentData.FirstName),
                                ImportID = ReturnNullForBlankString(studentData.ImportID),
                                LastName = studentData.LastName,
                                MiddleName = ReturnNullForBlankString(studentData.MiddleName),
                                Nickname = ReturnNullForBlankString(studentData.Nickname),
                                OnlineUserID = ReturnNullForBlankString(studentData.OnlineUserID),
                                RecordType = studentData.RecordType,
                                Suffix = ReturnNullForBlankString(studentData.Suffix),
                                Title = ReturnNullForBlankString(studentData.Title),
                                UserDefinedID = ReturnNullForBlankString(studentData.UserDefinedID)
                            };
                        }

                        // StudentsAdded stays null when no students were added in the window.
                        if (classTerm.StudentsAdded == null)
                        {
                            classTerm.StudentsAdded = new List<Student>();
                        }

                        classTerm.StudentsAdded.Add(student);
                    }

                    // Set students dropped during timeframe requested
                    foreach (var studentData in results.ResultSet2)
                    {
                        // Dropped students are mapped exactly like added ones; only the
                        // destination list differs.
                        var student = new Student()
                        {
                            RosterChangeType = (int)studentData.ChangeType,
                            RosterDateChanged = studentData.RosterChanged,

                            EA7RecordID = studentData.EA7RecordID,
                            NameForDisplay = studentData.NameForDisplay,
                            DateChanged = studentData.DateChanged,
                            GradeLevel = ReturnNullForBlankString(studentData.GradeLevel)
                        };

                        // Whether we return bio details is controlled by the include bio setting of the credentials.
                        if (includeBio)
                        {
                            student.Bio = new Bio()
                            {
                                BirthDate = studentData.Birthdate,
                                Deceased = ReturnBoolOnlyIfTrue(studentData.Deceased),
                                FirstName = ReturnNullForBlankString(studentData.FirstName),
                                ImportID = ReturnNullForBlankString(studentData.ImportID),
                                LastName = studentData.LastName,
                                MiddleName = ReturnNullForBlankString(studentData.MiddleName),
                                Nickname = ReturnNullForBlankString(studentData.Nickname),
                                OnlineUserID = ReturnNullForBlankString(studentData.OnlineUserID),
                                RecordType = studentData.RecordType,
                                Suffix = ReturnNullForBlankString(studentData.Suffix),
                                Title = ReturnNullForBlankString(studentData.Title),
                                UserDefinedID = ReturnNullForBlankString(studentData.UserDefinedID)
                            };
                        }

                        // StudentsDropped stays null when no students were dropped in the window.
                        if (classTerm.StudentsDropped == null)
                        {
                            classTerm.StudentsDropped = new List<Student>();
                        }

                        classTerm.StudentsDropped.Add(student);
                    }
                }
            }

            // Holds exactly one class when a context exists.
            return classes;
        }

        /// <summary>
        /// Get class roster changes by AY, TR, Section.
        /// </summary>
        /// <param name="ea7AcademicYearID">EA7AcademicYearID of the classes to get.</param>
        /// <param name="ea7SessionID">EA7SessionID of the classes to get.</param>
        /// <param name="ea7TermID">EA7TermID of the classes to get.</param>
        /// <returns>List of classes and changes to include.</returns>
        internal IList<ClassTerm> GetRosterChanges(int ea7AcademicYearID, int ea7SessionID, int ea7TermID)
        {
            // Initialize the collection to be returned.
            List<ClassTerm> classes = new List<ClassTerm>();

            // Paged roster changes for every class in a year, session and term. The first result
            // set lists classes, the second the added students and the third the dropped students,
            // each linked to its class by the class term ID in column 0. An empty list is returned
            // when there is no context.
            if (this.EEContext != null)
            {
                // Use roster changed filter to see since what date.
                RequestFilter filterRosterChanged = RequestFilterHelper.GetFilter(_credentials, FilterTypes.RosterChanged);
                // SqlDateTime.MinValue is the default when no RosterChanged date is given, the
                // same as in the single-class overload.
                DateTime createModifyTimestamp = SqlDateTime.MinValue.Value;
                if (filterRosterChanged != null && filterRosterChanged.FilterValueDate.HasValue)
                {
                    createModifyTimestamp = filterRosterChanged.FilterValueDate.Value;
                }

                // Paging.
                int page = RequestFilterHelper.GetPage(_credentials);
                int pageSize = RequestFilterHelper.GetPageSize(_credentials);
                // Paging is only on when both values are positive; otherwise start and end stay 0.
                bool paging = (page > 0 && pageSize > 0);
                int start = 0;
                int end = 0;
                if (paging)
                {
                    // The range is 1-based and inclusive. With page 2 and page size 50, rows 51 to
                    // 100 are requested.
                    start = (page - 1) * pageSize + 1;
                    end = page * pageSize;
                }

                // Open a DB connection.
                using (EEContext.EEWebServiceRoleConn dbWrap = new EEContext.EEWebServiceRoleConn(this.EEContext))
                {
                    // The timestamp and page bounds go to the procedure, so the database does both
                    // the date filtering and the paging.
                    using (SqlCommand cmd = SPWrap.WebServClassesRosterChanges.WrapperRoutines.CreateSQLCommand(dbWrap.Conn,
                        ea7AcademicYearID, ea7SessionID, ea7TermID, createModifyTimestamp, start, end))
                    {
                        using (SqlDataReader reader = cmd.ExecuteReader())
                        {
                            // Process the first result set, and create classes.
                            while (reader.Read())
                            {
                                // Class rows use the same seven-column layout as GetClasses.
                                ClassTerm newClassTerm = new ClassTerm
                                {
                                    EA7ClassTermID = this.ConvertValue<int?>(reader.GetValue(0)),
                                    EA7CourseID = this.ConvertValue<int?>(reader.GetValue(1)),
                                    CourseID = this.ConvertValue<string>(reader.GetValue(2)),
                                    CourseName = this.ConvertValue<string>(reader.GetValue(3)),
                                    Section = this.ConvertValue<string>(reader.GetValue(4)),
                                    EA7TermID = this.ConvertValue<int?>(reader.GetValue(5)),
                                    EA7TermName = this.ConvertValue<string>(reader.GetValue(6))
                                };

                                classes.Add(newClassTerm);
                            }

                            // The class cache is shared by the added and dropped loops and is not
                            // reset between them; the ID comparison still forces a fresh Find when
                            // the class changes.
                            ClassTerm currentClassTerm = null;

                            // Process the second result set, and create added students.
                            if (reader.NextResult())
                            {
                                while (reader.Read())
                                {
                                    // Column order here is 0 class ID, 1 record ID, 2 change type,
                                    // 3 roster change date, 4 display name, 5 date changed, 6
                                    // grade level; bio fields are not read.
                                    Student newStudent = new Student
                                    {
                                        EA7RecordID = this.ConvertValue<int?>(reader.GetValue(1)),
                                        NameForDisplay = this.ConvertValue<string>(reader.GetValue(4)),
                                        DateChanged = this.ConvertValue<DateTime?>(reader.GetValue(5)),
                                        GradeLevel = this.ConvertValue<string>(reader.GetValue(6)),
                                        RosterChangeType = this.ConvertValue<int?>(reader.GetValue(2)),
                                        RosterDateChanged = this.ConvertValue<DateTime?>(reader.GetValue(3))
                                    };

                                    // Column 0 is read as a non-nullable int and used as the key
                                    // back into the class list.
                                    int ea7ClassTermID = this.ConvertValue<int>(reader.GetValue(0));
                                    if ((currentClassTerm == null) ||
                                        (currentClassTerm.EA7ClassTermID != ea7ClassTermID))
                                    {
                                        currentClassTerm = classes.Find(x => x.EA7ClassTermID == ea7ClassTermID);
                                    }

                                    // Changes for classes not in the first result set, such as
                                    // those on other pages, are dropped.
                                    if (currentClassTerm != null)
                                    {
                                        // StudentsAdded is created lazily and stays null for
                                        // classes without additions.
                                        if (currentClassTerm.StudentsAdded == null)
                                        {
                                            currentClassTerm.StudentsAdded = new List<Student>();
                                        }

                                        currentClassTerm.StudentsAdded.Add(newStudent);
                                    }
                                }
                            }

                            // Process the third result set, and create dropped students.
                            if (reader.NextResult())
                            {
                                while (reader.Read())
                                {
                                    // Dropped rows use the same column layout as added rows.
                                    Student newStudent = new Student
                                    {
                                        EA7RecordID = this.ConvertValue<int?>(reader.GetValue(1)),
                                        NameForDisplay = this.ConvertValue<string>(reader.GetValue(4)),
                                        DateChanged = this.ConvertValue<DateTime?>(reader.GetValue(5)),
                                        GradeLevel = this.ConvertValue<string>(reader.GetValue(6)),
                                        RosterChangeType = this.ConvertValue<int?>(reader.GetValue(2)),
                                        RosterDateChanged = this.ConvertValue<DateTime?>(reader.GetValue(3))
                                    };

                                    // Links the dropped student to its class with column 0,
                                    // reusing whatever class the added loop cached last.
                                    int ea7ClassTermID = this.ConvertValue<int>(reader.GetValue(0));
                                    if ((currentClassTerm == null) ||
                                        (currentClassTerm.EA7ClassTermID != ea7ClassTermID))
                                    {
                                        currentClassTerm = classes.Find(x => x.EA7ClassTermID == ea7ClassTermID);
                                    }

                                    if (currentClassTerm != null)
                                    {
                                        // StudentsDropped is created lazily and stays null for
                                        // classes without drops.
                                        if (currentClassTerm.StudentsDropped == null)
                                        {
                                            currentClassTerm.StudentsDropped = new List<Student>();
                                        }

                                        currentClassTerm.StudentsDropped.Add(newStudent);
                                    }
                                }
                            }
                        }
                    }
                }
            }

            // Holds the classes on the requested page, each with its added and dropped students
            // when any exist.
            return classes;
        }

        /// <summary>
        /// Lists courses for a year and session, optionally limited to on-campus courses or those
        /// changed since a date. Six typed result sets are joined in code by EA7CourseID: ResultSet
        /// is the courses, ResultSet1 a shared table-entry lookup, ResultSet2 grade levels,
        /// ResultSet3 filter headers, ResultSet4 filter entries, and ResultSet5 and ResultSet6
        /// restrictions and their start terms.
        /// </summary>
        internal IList<Course> GetCourses(int ea7AcademicYearID, int ea7SessionID)
        {
            // Initialize the collection to be returned.
            List<Course> courses = new List<Course>();

            if (this.EEContext != null)
            {
                // Only return what's been summarized onCampus?
                bool onCampusOnly = RequestFilterHelper.GetOnCampusOnly(_credentials);

                // Only return courses changed since.
                DateTime changedSince = RequestFilterHelper.GetCourseChangedFilter(_credentials);

                // Open a DB connection.
                using (EEContext.EEWebServiceRoleConn dbWrap = new EEContext.EEWebServiceRoleConn(this.EEContext))
                {
                    // returnValue is passed by ref to receive the procedure's return code.
                    int returnValue = 0;
                    // The literal string is passed through together with the onCampusOnly flag;
                    // both are interpreted by the procedure.
                    SPWrap.WebServCourses.SPResultCollection results = SPWrap.WebServCourses.WrapperRoutines.ExecuteSP(dbWrap.Conn,
                        ea7AcademicYearID, ea7SessionID, changedSince, "Include in onCampus?", onCampusOnly, ref returnValue);

                    // Get the lookup table entry data into a dictionary.
                    var lookup = results.ResultSet1.ToDictionary(t => t.TableEntryID, t => new TableEntry() { Name = t.Name, ShortName = t.ShortName });
                    // Shared out variable for the TryGetValue lookups below. The lookup dictionary
                    // is built with ToDictionary, which throws ArgumentException if ResultSet1
                    // repeats a TableEntryID.
                    TableEntry tableEntry;

                    // Each child set is scanned with Where once per course, so the cost grows with
                    // the number of courses times the size of each child set.
                    foreach (SPWrap.WebServCourses.ResultRow courseData in results.ResultSet)
                    {
                        // NoLongerOffered becomes true for any non-zero value; description blanks
                        // go through ReturnNullForBlankString.
                        Course course = new Course
                        {
                            EA7CourseID = courseData.EA7CourseID,
                            CourseID = courseData.CourseID,
                            CourseName = courseData.CourseName,
                            DateChanged = courseData.DateChanged,
                            Description = ReturnNullForBlankString(courseData.Description),
                            NoLongerOffered = ((courseData.NoLongerOffered == 0) ? false : true),
                            SchoolID = courseData.SchoolID,
                            SchoolName = courseData.SchoolName
                        };

                        // The course is added before the null-ID check, so a course with a null ID
                        // is still returned, without child data.
                        courses.Add(course);

                        // A course row with a null ID ends the whole loop, so any course rows
                        // after it are not returned.
                        if (course.EA7CourseID == null)
                        {
                            break;
                        }

                        // Load grade levels.
                        if (course.GradeLevels == null)
                        {
                            // Unlike the other lists in this file, GradeLevels is always an empty
                            // list rather than null for courses that pass the check above.
                            course.GradeLevels = new List<TableEntry>();
                        }

                        // Grade level rows only carry IDs; names come from the lookup dictionary.
                        foreach (var gradeLevelData in results.ResultSet2.Where(x => x.EA7CourseID == course.EA7CourseID.Value))
                        {
                            // Grade levels whose table entry is missing from the lookup are
                            // skipped.
                            if (lookup.TryGetValue(gradeLevelData.TableEntryID, out tableEntry))
                            {
                                course.GradeLevels.Add(new TableEntry()
                                {
                                    ID = gradeLevelData.TableEntryID,
                                    Name = tableEntry.Name,
                                    ShortName = tableEntry.ShortName
                                });
                            }
                        }

                        // Load departments and course types as the two named filter types.
                        foreach (var filter in results.ResultSet3.Where(f => f.EA7CourseID == course.EA7CourseID.Value))
                        {
                            // Only filter types 163 and 164 are handled; any other FilterType is
                            // ignored.
                            switch (filter.FilterType)
                            {
                                case 163: // Departments
                                    // Option 16 (always exclude) leaves Departments null, and
                                    // neither branch below runs for it.
                                    if (filter.IncludeOption != 16) // not Always exclude
                                    {
                                        if (course.Departments == null)
                                        {
                                            course.Departments = new List<TableEntry>();
                                        }
                                    }

                                    if (filter.IncludeOption == 1) // Always include
                                    {
                                        // "Always include" yields one placeholder entry with ID -1
                                        // instead of listing every department.
                                        course.Departments.Add(new TableEntry()
                                        {
                                            ID = -1,
                                            Name = "<All Departments> selected in Education Edge"
                                        });
                                    }
                                    else if (filter.IncludeOption == 2) // IncludeOnly
                                    {                                       
                                        // Include-only lists the chosen departments from
                                        // ResultSet4, matched by course and filter type and named
                                        // through the lookup; entries missing from the lookup are
                                        // skipped.
                                        foreach (var subFilter in results.ResultSet4.Where(x => (x.EA7CourseID == course.EA7CourseID.Value) && (x.FilterType == 163)))
                                        {
                                            if (lookup.TryGetValue(subFilter.TableEntryID, out tableEntry))
                                            {
                                                course.Departments.Add(new TableEntry()
                                                {
                                                    ID = subFilter.TableEntryID,
                                                    Name = tableEntry.Name,
                                                    ShortName = tableEntry.ShortName
                                                });
                                            }
                                        }
                                    }
                                    break;
                                // Course types follow the same option rules as departments: 16
                                // leaves the list null, 1 adds a -1 placeholder, and 2 lists the
                                // chosen entries.
                                case 164: // Course Types
                                    if (filter.IncludeOption != 16) // not Always exclude
                                    {
                                        if (course.CourseTypes == null)
                                        {
                                            course.CourseTypes = new List<TableEntry>();
                                        }
                                    }

                                    if (filter.IncludeOption == 1) // Always include
                                    {
                                        course.CourseTypes.Add(new TableEntry()
                                        {
                                            ID = -1,
                                            Name = "<All Course Types> selected in Education Edge"
                                        });
                                    }
                                    else if (filter.IncludeOption == 2) // IncludeOnly
                                    {
                                        foreach (var subFilter in results.ResultSet4.Where(x => (x.EA7CourseID == course.EA7CourseID.Value) && (x.FilterType == 164)))
                                        {
                                            if (lookup.TryGetValue(subFilter.TableEntryID, out tableEntry))
                                            {
                                                // Course type entries set only the ID and Name.
                                                course.CourseTypes.Add(new TableEntry()
                                                {
                                                    ID = subFilter.TableEntryID,
                                                    Name = tableEntry.Name
                                                });
                                            }
                                        }
                                    }
                                    break;
                            }
                        }

                        // SchedulingRestrictions is always an empty list rather than null once a
                        // course gets this far.
                        if (course.SchedulingRestrictions == null)
                        {
                            course.SchedulingRestrictions = new List<SchedulingRestriction>();
                        }

                        // Load restrictions and the start terms which fit that restriction.
                        foreach (var recordRestrictions in results.ResultSet5.Where(r => r.EA7CourseID == course.EA7CourseID.Value))
                        {
                            // Each restriction starts with an empty StartTerms list, so it is
                            // never null even when no start terms match.
                            SchedulingRestriction sectionRestriction = new SchedulingRestriction()
                            {
                                EA7AcademicYearID = recordRestrictions.EA7AcademicYearID,
                                AYShortDesc = recordRestrictions.AYShortDesc,
                                EA7SessionID = recordRestrictions.EA7SessionID,
                                SessionName = recordRestrictions.SessionName,
                                LengthInTerms = recordRestrictions.LengthInTerms,
                                StartTerms = new List<Term>()
                            };

                            // Start terms are matched by both course and session ID, so
                            // restrictions in different sessions do not share terms.
                            foreach (var subRestriction in results.ResultSet6.Where(r => (r.EA7CourseID == course.EA7CourseID.Value) && (r.EA7SessionID == recordRestrictions.EA7SessionID)))
                            {
                                sectionRestriction.StartTerms.Add(new Term()
                                {
                                    EA7TermID = subRestriction.EA7TermID,
                                    Name = subRestriction.TermName
                                });
                            }

                            // Restrictions are added in ResultSet5 order.
                            course.SchedulingRestrictions.Add(sectionRestriction);
                        }
                    }
                }
            }

            // Holds the courses read before any null-ID row, including that row itself.
            return courses;
        }

        /// <summary>
        /// Get a course to include in integration.
        /// </summary>
        /// <param name="ea7CourseID">Course to Get</param>
        /// <returns></returns>
        internal IList<Course> GetCourse(int ea7CourseID)
        {
            // Initialize the collection to be returned.
            List<Course> courses = new List<Course>();

            // Builds one course from a course-specific procedure; every child result set already
            // belongs to this course, so no course ID joins are needed. An empty list is returned
            // when there is no context.
            if (this.EEContext != null)
            {
                // Open a DB connection.
                using (EEContext.EEWebServiceRoleConn dbWrap = new EEContext.EEWebServiceRoleConn(this.EEContext))
                {
                    int returnValue = 0;
                    // The typed result collection holds the course row, grade levels, filter
                    // headers, filter entries, restrictions and start terms in ResultSet to
                    // ResultSet5.
                    SPWrap.WebServCourse.SPResultCollection results = SPWrap.WebServCourse.WrapperRoutines.ExecuteSP(dbWrap.Conn, ea7CourseID,
                        ref returnValue);

                    //first result set contains the course and credit info. 
                    //Note that you should never rely on result sets always coming back in the expected order because this is a DB query.
                    //Some DB queries could be optimized to combine their seperate SELECTS into 1 query and therefore 1 result set.
                    Course newCourse = new Course
                    {
                        EA7CourseID = ea7CourseID,
                        CourseID = results.ResultSet[0].CourseID,
                        CourseName = results.ResultSet[0].CourseName,
                        DateChanged = results.ResultSet[0].DateChanged,
                        Description = ReturnNullForBlankString(results.ResultSet[0].Description),
                        NoLongerOffered = ((results.ResultSet[0].NoLongerOffered == 0) ? false : true),
                        SchoolID = results.ResultSet[0].SchoolID,
                        SchoolName = results.ResultSet[0].SchoolName
                    };

                    // EA7CourseID comes from the parameter, not from the row, and the ResultSet[0]
                    // read above needs at least one course row.
                    courses.Add(newCourse);

                    //second result set contains the grade levels getting the
                    //offered for this course.
                    foreach (var gradeLevelData in results.ResultSet1)
                    {
                        // GradeLevels is created lazily here, so it stays null when the course has
                        // no grade levels.
                        if (newCourse.GradeLevels == null)
                        {
                            newCourse.GradeLevels = new List<TableEntry>();
                        }

                        // Grade level names come straight from this result set instead of through
                        // a lookup dictionary.
                        newCourse.GradeLevels.Add(new TableEntry()
                        {
                            ID = gradeLevelData.ID,
                            Name = gradeLevelData.Name,
                            ShortName = gradeLevelData.ShortName
                        });
                    }
                
                    //third result set contains the filters.
                    foreach (var filter in results.ResultSet2)
                    {
                        // As in GetCourses, only filter types 163 (departments) and 164 (course
                        // types) are mapped.
                        switch (filter.FilterType)
                        {
                            case 163: // Departments
                                // Option 16 (always exclude) leaves Departments null.
                                if (filter.IncludeOption != 16) // not Always exclude
                                {
                                    if (newCourse.Departments == null)
                                    {
                                        newCourse.Departments = new List<TableEntry>();
                                    }
                                }

                                if (filter.IncludeOption == 1) // Always include
                                {
                                    // "Always include" becomes a single placeholder with ID -1.
                                    newCourse.Departments.Add(new TableEntry()
                                    {
                                        ID = -1,
                                        Name = "<All Departments> selected in Education Edge"
                                    });
                                }
                                else if (filter.IncludeOption == 2) // IncludeOnly
                                {
                                    // Filter entries are only split by FilterType, since all of
                                    // them belong to this course.
                                    foreach (var sf in results.ResultSet3.Where(te => te.FilterType == 163))
                                    {
                                        newCourse.Departments.Add(new TableEntry()
                                        {
                                            ID = sf.TableEntryID,
                                            Name = sf.Name,
                                            ShortName = sf.ShortName
                                        });
                                    }
                                }
                                break;
                            case 164: // Course Types
                                // Course types use the same option values: 16 leaves the list
                                // null, 1 adds a placeholder, and 2 lists the chosen entries.
                                if (filter.IncludeOption != 16) // not Always exclude
                                {
                                    if (newCourse.CourseTypes == null)
                                    {
                                        newCourse.CourseTypes = new List<TableEntry>();
                                    }
                                }

                                if (filter.IncludeOption == 1) // Always include
                                {
                                    newCourse.CourseTypes.Add(new TableEntry()
                                    {
                                        ID = -1,
                                        Name = "<All Course Types> selected in Education Edge"
                                    });
                                }
                                else if (filter.IncludeOption == 2) // IncludeOnly
                                {
                                    foreach (var sf in results.ResultSet3.Where(te => te.FilterType == 164))
                                    {
                                        // Course type entries set only the ID and Name.
                                        newCourse.CourseTypes.Add(new TableEntry()
                                        {
                                            ID = sf.TableEntryID,                                            
                                            Name = sf.Name
                                        });
                                    }
                                }
                                break;
                        }
                    }
                
                    // SchedulingRestrictions is always an empty list rather than null for this
                    // course.
                    if (newCourse.SchedulingRestrictions == null)
                    {
                        newCourse.SchedulingRestrictions = new List<SchedulingRestriction>();
                    }

                    // Fourth result set contains the restrictions and let's also pull the start terms off at this time.
                    // Offered in the restriction refers to which terms the section can begin in.
                    foreach (var sectionRestrictionData in results.ResultSet4)
                    {
                        // Each restriction gets its own StartTerms list, which may stay empty.
                        SchedulingRestriction sectionRestriction = new SchedulingRestriction()
                        {
                            EA7AcademicYearID = sectionRestrictionData.EA7AcademicYearID,
                            AYShortDesc = sectionRestrictionData.AYShortDesc,
                            EA7SessionID = sectionRestrictionData.EA7SessionID,
                            SessionName = sectionRestrictionData.SessionName,
                            LengthInTerms = sectionRestrictionData.LengthInTerms,
                            StartTerms = new List<Term>()
                        };

                        // Start terms are matched to a restriction by session ID alone.
                        foreach (var subRestriction in results.ResultSet5.Where(r => r.EA7SessionID == sectionRestrictionData.EA7SessionID))
                        {
                            sectionRestriction.StartTerms.Add(new Term()
                            {
                                EA7TermID = subRestriction.EA7TermID,
                                Name = subRestriction.TermName
                            });
                        }

                        // Restrictions keep the order of ResultSet4.
                        newCourse.SchedulingRestrictions.Add(sectionRestriction);
                    }
                }
            }

            // Holds exactly one course when a context exists, or none otherwise.
            return courses;
        }
    }
}
