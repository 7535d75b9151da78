/*
 * Builds three sample Course objects and a CourseList that holds them, drawing school data from
 * SchoolSample and scheduling data from AcademicYearSample. Every getter constructs new objects on
 * each read, so changing a returned course or its nested lists does not alter later reads of these
 * properties. Course1 uses the SchoolMiddle school and the AYMiddle2012 academic year; Course2 and
 * Course3 use SchoolUpper and AYUpper2012. ClassTermSample copies Course2 and Course3 identifiers
 * and names through these getters, so editing those values here changes the class term samples as
 * well.
 */
using System;
using System.Collections.Generic;
using Newtonsoft.Json;
using Eltelix.WebServices.ServiceComponents.DTO;

namespace Eltelix.WebServices.EE.DTO
{
    public class CourseSample
    {
        public static Course Course1
        {
            get
            {
                // Course1 is the only sample that sets CourseTypes, with a single Minor entry that
                // has no ShortName. It lists two departments and one grade level, Eighth.
                return new Course
                {
                    EA7CourseID = 4,
                    CourseID = "COMP78",
                    CourseName = "COMPUTER 8",
                    Description = "This computer course prepares middle school students for their technological adventures in high school.",
                    SchoolID = SchoolSample.SchoolMiddle.SchoolID,
                    SchoolName = SchoolSample.SchoolMiddle.Name,
                    NoLongerOffered = false,
                    DateChanged = new DateTime(2005, 5, 5),
                    Departments = new List<TableEntry>()
                    {
                        new TableEntry()
                        {
                            // Each department, grade level and course type is a TableEntry holding
                            // an ID, a full Name and, where given, a short form in ShortName.
                            ID = 87,
                            Name = "Computer",
                            ShortName = "Comp"
                        },
                        new TableEntry()
                        {
                            ID = 90,
                            Name = "Middle School",
                            ShortName = "Mid"
                        }
                    },
                    GradeLevels = new List<TableEntry>()
                    {
                        new TableEntry()
                        {
                            ID = 34,
                            Name = "Eighth",
                            ShortName = "8"
                        }
                    },
                    CourseTypes = new List<TableEntry>()
                    {
                        new TableEntry()
                        {
                            ID = 564,
                            Name = "Minor"
                        }
                    },
                    SchedulingRestrictions = new List<SchedulingRestriction>()
                    {
                        new SchedulingRestriction()
                        {
                            // The restriction copies the academic year's ID and short description
                            // and the first session's ID and name, so it relies on AYMiddle2012
                            // having at least one session. StartTerms takes that session's whole
                            // Terms list, with LengthInTerms 1.
                            EA7AcademicYearID = AcademicYearSample.AYMiddle2012.EA7AcademicYearID,
                            AYShortDesc = AcademicYearSample.AYMiddle2012.ShortDesc,
                            EA7SessionID = AcademicYearSample.AYMiddle2012.Sessions[0].EA7SessionID,
                            SessionName = AcademicYearSample.AYMiddle2012.Sessions[0].Name,
                            LengthInTerms = 1,
                            StartTerms = AcademicYearSample.AYMiddle2012.Sessions[0].Terms
                        }
                    }
                };
            }
        }

        public static Course Course2
        {
            get
            {
                // Course2 leaves CourseTypes unset and lists two grade levels, Ninth and Tenth,
                // under a single Mathematics department.
                return new Course
                {
                    EA7CourseID = 21,
                    CourseID = "ALGB I",
                    CourseName = "Algebra I",
                    Description = "",
                    SchoolID = SchoolSample.SchoolUpper.SchoolID,
                    SchoolName = SchoolSample.SchoolUpper.Name,
                    NoLongerOffered = false,
                    DateChanged = new DateTime(2004, 4, 4),
                    Departments = new List<TableEntry>()
                    {
                        new TableEntry()
                        {
                            ID = 87,
                            Name = "Mathematics",
                            ShortName = "Math"
                        }
                    },
                    GradeLevels = new List<TableEntry>()
                    {
                        new TableEntry()
                        {
                            ID = 35,
                            Name = "Ninth",
                            ShortName = "9"
                        },
                        new TableEntry()
                        {
                            ID = 36,
                            Name = "Tenth",
                            ShortName = "10"
                        }
                    },
                    SchedulingRestrictions = new List<SchedulingRestriction>()
                    {
                        new SchedulingRestriction()
                        {
                            // Unlike Course1, StartTerms here is a new list holding only Terms[0]
                            // of the first AYUpper2012 session, with LengthInTerms 2. That session
                            // must have at least one term for the index to succeed.
                            EA7AcademicYearID = AcademicYearSample.AYUpper2012.EA7AcademicYearID,
                            AYShortDesc = AcademicYearSample.AYUpper2012.ShortDesc,
                            EA7SessionID = AcademicYearSample.AYUpper2012.Sessions[0].EA7SessionID,
                            SessionName = AcademicYearSample.AYUpper2012.Sessions[0].Name,
                            LengthInTerms = 2,
                            StartTerms = new List<Term>()
                            {
                                AcademicYearSample.AYUpper2012.Sessions[0].Terms[0]
                            }

                        }
                    }
                };
            }
        }

        public static Course Course3
        {
            get
            {
                // Course3 matches Course2 in school, grade levels and scheduling restriction. It
                // differs in its identifiers, name, description, departments and change date.
                return new Course
                {
                    EA7CourseID = 87,
                    CourseID = "ENGL",
                    CourseName = "English",
                    Description = "We can't control how they speak, but their term papers will show that they have a grasp of the English language. Or they Shall Not Pass!",
                    SchoolID = SchoolSample.SchoolUpper.SchoolID,
                    SchoolName = SchoolSample.SchoolUpper.Name,
                    NoLongerOffered = false,
                    DateChanged = new DateTime(2006, 5, 4),
                    Departments = new List<TableEntry>()
                    {
                        new TableEntry()
                        {
                            // Two departments are listed, English and Modern Languages, each with
                            // its own ShortName.
                            ID = 87,
                            Name = "English",
                            ShortName = "Eng"
                        },
                        new TableEntry()
                        {
                            ID = 121,
                            Name = "Modern Languages",
                            ShortName = "MLng"
                        }
                    },
                    GradeLevels = new List<TableEntry>()
                    {
                        new TableEntry()
                        {
                            ID = 35,
                            Name = "Ninth",
                            ShortName = "9"
                        },
                        new TableEntry()
                        {
                            ID = 36,
                            Name = "Tenth",
                            ShortName = "10"
                        }
                    },
                    SchedulingRestrictions = new List<SchedulingRestriction>()
                    {
                        new SchedulingRestriction()
                        {
                            // Built the same way as Course2's restriction, so both courses start
                            // from the same first term of the first upper school session and span
                            // LengthInTerms 2.
                            EA7AcademicYearID = AcademicYearSample.AYUpper2012.EA7AcademicYearID,
                            AYShortDesc = AcademicYearSample.AYUpper2012.ShortDesc,
                            EA7SessionID = AcademicYearSample.AYUpper2012.Sessions[0].EA7SessionID,
                            SessionName = AcademicYearSample.AYUpper2012.Sessions[0].Name,
                            LengthInTerms = 2,
                            StartTerms = new List<Term>()
                            {
                                AcademicYearSample.AYUpper2012.Sessions[0].Terms[0]
                            }

                        }
                    }
                };
            }

        }

        /// <summary>
        /// Calls each course getter once, so the list holds three new Course objects in the order
        /// Course1, Course2, Course3. Their EA7CourseID values are 4, 21 and 87.
        /// </summary>
        public static CourseList CourseList
        {
            get
            {
                return new CourseList
                {
                    Items = new List<Course>
                    {
                        CourseSample.Course1,CourseSample.Course2,CourseSample.Course3
                    }
                };
            }
        }
    }
}
