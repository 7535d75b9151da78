/*
 * Calls the service's attendance, code table, SSO setting, schedule, person, grade and marking
 * column endpoints over HTTP, using the one token the fixture obtains at start. Tests set up rows
 * straight in the shared database through Scalar and Insert. Most of them use NewSchool, which
 * builds a chain from academic year down to a graded, enrolled student, and NewPerson, which adds
 * a teacher or another student to that class. Get and Post append the token, fail the test with
 * the status and body on any non-OK answer and return parsed JSON. Values then collects every
 * match of a JSONPath recursive-descent query as strings, for comparison with the expected ids or
 * texts.
 */
using System;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Text;
using Newtonsoft.Json.Linq;
using Xunit;

namespace Eltelix.WebServices.EE.ServiceLibrary.Tests
{
    /// <summary>EE-3 .. EE-10 over HTTP against 029 on the EE database stand-in, with a user's token.</summary>
    [Collection("EE database")]
    public class EEJobsTests : IClassFixture<EEJobsTests.Fixture>
    {
        /// <summary>
        /// Built once for the class: a service with no extra settings, plus a token for the test
        /// user.
        /// </summary>
        public class Fixture : IDisposable
        {
            public readonly EEDatabaseFixture Database = EEDatabaseFixture.Shared.Value;
            public readonly ServiceFixture Service;
            public readonly string Token;

            public Fixture()
            {
                Service = new ServiceFixture(new System.Collections.Generic.Dictionary<string, string>(), Database.ServiceEnvironment);
                // The user's own token, reused alone on every call.
                var body = new StringContent(JObject.FromObject(new { database_number = 1, database_key = EEDatabaseFixture.DatabaseKey,
                    user_name = EEDatabaseFixture.UserName, user_password = EEDatabaseFixture.UserPassword }).ToString(), Encoding.UTF8, "application/json");
                // Keeps only the token string from the login response; Get and Post append it to
                // every path.
                Token = (string)JObject.Parse(Service.Client.PostAsync("security/access_token", body).Result.Content.ReadAsStringAsync().Result)["token"];
            }

            public void Dispose()
            {
                Service.Dispose();
            }
        }

        private readonly Fixture _f;

        public EEJobsTests(Fixture fixture) { _f = fixture; }

        /// <summary>
        /// Joins the token with &amp; when the path already has a query, as the filter calls do,
        /// and with ? otherwise; for example courses?filter=x becomes
        /// courses?filter=x&amp;token=&lt;token&gt;.
        /// </summary>
        private JToken Get(string path)
        {
            var response = _f.Service.Client.GetAsync(path + (path.Contains("?") ? "&" : "?") + "token=" + _f.Token).Result;
            var text = response.Content.ReadAsStringAsync().Result;
            // Puts the path, status and body in the failure message, so a refused call shows its
            // cause instead of a JSON parse error.
            Assert.True(response.StatusCode == HttpStatusCode.OK, path + ": " + response.StatusCode + " " + text);
            // JToken rather than JObject, so object and array bodies both parse.
            return JToken.Parse(text);
        }

        /// <summary>
        /// Always appends ?token=, so the paths passed here must carry no query of their own.
        /// </summary>
        private JToken Post(string path, object body)
        {
            var response = _f.Service.Client.PostAsync(path + "?token=" + _f.Token,
                new StringContent(JToken.FromObject(body).ToString(), Encoding.UTF8, "application/json")).Result;
            var text = response.Content.ReadAsStringAsync().Result;
            Assert.True(response.StatusCode == HttpStatusCode.OK, path + ": " + response.StatusCode + " " + text);
            return JToken.Parse(text);
        }

        /// <summary>
        /// The $.. prefix searches at any depth, and name can itself be a path:
        /// "students[*].ea7_record_id" gives the id of each student in any students array. Matches
        /// come in document order, which the sequence asserts rely on.
        /// </summary>
        private static string[] Values(JToken t, string name)
        {
            return t.SelectTokens("$.." + name).Select(v => v.ToString()).ToArray();
        }

        [Fact]
        public void EE3_AttendanceCodes_AndAttendanceByDayAndByClass_PostedAndReadBack()
        {
            // Insert returns the new code's identity, which the posted records use as
            // ea7_attendance_code_id.
            var code = Insert("insert into dbo.EA7ATTENDANCECODES (CODETYPE, ATTENDANCECODE, DESCRIPTION) values (@p0, @p1, @p2)", 1, "TD", "Tardy");
            var codes = Get("attendance/codes");
            Assert.Contains("Tardy", Values(codes, "description"));
            // The code's ATTENDANCECODE is returned as short_description and its DESCRIPTION as
            // description.
            Assert.Contains("TD", Values(codes, "short_description"));

            var x = NewSchool("EE3", 2041);
            // The record's date, 2041-01-15, falls inside the January window read back next.
            Post("attendance/day", new { attendance_by_day_records = new[] { new { ea7_attendance_code_id = code, ea7_record_id = x.Record, date = "2041-01-15T00:00:00" } } });
            // The path is attendance/day/{class term}/{from}/{to}; a March window further down
            // must return no codes.
            var byDay = Get("attendance/day/" + x.ClassTerm + "/2041-01-01/2041-02-01");
            Assert.Equal(new[] { "TD" }, Values(byDay, "code"));
            Assert.Equal(new[] { x.Record.ToString() }, Values(byDay, "ea7_record_id"));
            Assert.Empty(Values(Get("attendance/day/" + x.ClassTerm + "/2041-03-01/2041-04-01"), "code"));

            // By-class attendance refers to a class meeting, so a meeting on 16 January is
            // inserted first and its id is expected back.
            var meeting = Insert("insert into dbo.EA7CLASSTERMMEETINGS (EA7CLASSTERMSID, MEETINGDATE) values (@p0, @p1)", x.ClassTerm, new DateTime(2041, 1, 16));
            Post("attendance/class", new { attendance_by_class_records = new[] { new { ea7_attendance_code_id = code, ea7_record_id = x.Record, date = "2041-01-16T00:00:00", ea7_class_meeting_id = meeting } } });
            var byClass = Get("attendance/class/" + x.ClassTerm + "/2041-01-01/2041-02-01");
            Assert.Equal(new[] { "TD" }, Values(byClass, "code"));
            Assert.Equal(new[] { meeting.ToString() }, Values(byClass, "ea7_class_meeting_id"));
        }

        [Fact]
        public void EE4_CodeTables_ByNumberAndByName()
        {
            // The table is then read three ways: in the list of all tables, by its numeric id and
            // by its name, which contains a space.
            var table = Convert.ToInt32(_f.Database.Scalar("insert into dbo.CODETABLES (NAME) values (@p0); select scope_identity()", "Houses EE4"));
            _f.Database.Scalar("insert into dbo.TABLEENTRIES (CODETABLESID, DESCRIPTION, ENTRYID, TABLESEQUENCE) values (@p0, @p1, @p2, 1)", table, "Red House", "RH");
            Assert.Contains("Houses EE4", Values(Get("global/code_tables"), "name"));
            Assert.Equal(new[] { "Red House" }, Values(Get("global/code_tables/" + table), "name"));
            Assert.Equal(new[] { "Red House" }, Values(Get("global/code_tables/Houses EE4"), "name"));

            // Static entries are keyed by TABLENUMBER; the two items for 422 have SEQUENCE 1 and
            // 2, and the assert expects Absence then Tardy in that order.
            _f.Database.Scalar("insert into dbo.STATICTABLEENTRIES (TABLENUMBER, ITEMID, DESCRIPTION, SEQUENCE) values (@p0, 1, @p1, 1), (@p0, 2, @p2, 2)", 422, "Absence", "Tardy");
            Assert.Equal(new[] { "Absence", "Tardy" }, Values(Get("global/static_code_tables/422"), "name"));
            // An unknown static table answers 404; the call is made directly because Get fails on
            // any non-OK status.
            Assert.Equal(HttpStatusCode.NotFound, _f.Service.Client.GetAsync("global/static_code_tables/9999?token=" + _f.Token).Result.StatusCode);
        }

        [Fact]
        public void EE5_SSOSettings_PostGetDelete()
        {
            // Posts one setting for sign_on_system 2 and reads it back by that number.
            Post("global/sso_settings", new { sso_settings = new[] { new { sign_on_system = 2, shared_key = "k-ee5", user_param = "u", time_param = "t", hash_param = "h", delta = 5, include_ip = false } } });
            var got = Get("global/sso_settings/2");
            Assert.Equal(new[] { "k-ee5" }, Values(got, "shared_key"));
            // Single fails unless exactly one setting for system 2 comes back; its id is then used
            // for the delete.
            var id = Values(got, "ea7_sso_setting_id").Single();
            // The delete answers 204 No Content and is called directly, since Get and Post accept
            // only 200.
            Assert.Equal(HttpStatusCode.NoContent, _f.Service.Client.DeleteAsync("global/sso_settings/" + id + "?token=" + _f.Token).Result.StatusCode);
            Assert.Empty(Values(Get("global/sso_settings/2"), "shared_key"));
        }

        [Fact]
        public void EE9_AcademicYears_AndTheirCourses()
        {
            // This year runs from 2019-09-01 to 2020-06-30; the asserts expect it under 2020 and
            // not under 2019, that is by the year its end date falls in.
            var year = Convert.ToInt32(_f.Database.Scalar("insert into dbo.EA7ACADEMICYEARS (SHORTDESC, DESCRIPTION, STARTDATE, ENDDATE) values (@p0, @p1, @p2, @p3); select scope_identity()",
                "19-20", "Year 2019-2020", new DateTime(2019, 9, 1), new DateTime(2020, 6, 30)));
            var session = Convert.ToInt32(_f.Database.Scalar("insert into dbo.EA7SESSIONS (EA7ACADEMICYEARSID, DESCRIPTION, LENGTHINTERMS) values (@p0, @p1, 1); select scope_identity()", year, "Fall"));
            var course = Convert.ToInt32(_f.Database.Scalar("insert into dbo.EA7COURSES (COURSEID, COURSENAME, DATECHANGED) values (@p0, @p1, @p2); select scope_identity()", "BIO1", "Biology EE9", new DateTime(2019, 8, 1)));
            _f.Database.Scalar("insert into dbo.EA7COURSESESSIONS (EA7COURSESID, EA7SESSIONSID) values (@p0, @p1)", course, session);
            Assert.Contains("Year 2019-2020", Values(Get("schedule/2020/academic_years"), "description"));
            Assert.DoesNotContain("Year 2019-2020", Values(Get("schedule/2019/academic_years"), "description"));
            // 0: the years ending in the current calendar year.
            Insert("insert into dbo.EA7ACADEMICYEARS (SHORTDESC, DESCRIPTION, STARTDATE, ENDDATE) values (@p0, @p0, @p1, @p2)", "Current EE9", new DateTime(DateTime.Now.Year - 1, 9, 1), new DateTime(DateTime.Now.Year, 6, 30));
            // Restricting the match to descriptions inside academic_years items keeps out
            // descriptions that sit elsewhere in the body; the current year is built from
            // DateTime.Now so that it ends this calendar year.
            var current = Values(Get("schedule/0/academic_years"), "academic_years[*].description");
            Assert.Contains("Current EE9", current);
            Assert.DoesNotContain("Year 2019-2020", current);
            // The course checks only look for the name anywhere in the body's text.
            Assert.Contains("Biology EE9", Get("schedule/academic_years/" + year + "/courses").ToString());
            Assert.Contains("Biology EE9", Get("schedule/courses/" + course).ToString());

            var x = NewSchool("EE9", 2043);
            // The year's classes list the class term: ea7_class_id must equal the EA7CLASSTERMS
            // id, not the EA7CLASSES id.
            Assert.Equal(new[] { x.ClassTerm.ToString() }, Values(Get("schedule/academic_years/" + x.Year + "/classes"), "ea7_class_id"));
            var teacher = NewPerson(x, "Teacher EE9", null, true);
            var detail = Get("schedule/classes/" + x.ClassTerm);
            // Students come from the enrolment NewSchool made, and faculty from the
            // EA7CLASSFACULTY row NewPerson added.
            Assert.Equal(new[] { "Pupil EE9" }, Values(detail, "students[*].name_for_display"));
            Assert.Equal(new[] { teacher.ToString() }, Values(detail, "faculty[*].ea7_record_id"));

            var dropped = NewPerson(x, "Dropped EE9", null, false);
            // The dropped student's enrolment, found through its EA7STUDENTS row, gets a
            // DATEDROPPED of 2042-10-01.
            _f.Database.Scalar("update dbo.EA7STUDENTCOURSES set DATEDROPPED = @p0 where EA7CLASSESID = @p1 and EA7STUDENTSID = (select EA7STUDENTSID from dbo.EA7STUDENTS where EA7RECORDSID = @p2)",
                new DateTime(2042, 10, 1), x.Class, dropped);
            // For both the class term and the whole year, the original pupil counts as added (type
            // 1) and the dropped record only as dropped (type 2), not as added.
            foreach (var path in new[] { "schedule/classes/" + x.ClassTerm + "/roster_changes", "schedule/academic_years/" + x.Year + "/roster_changes" })
            {
                var changes = Get(path);
                Assert.Equal(new[] { x.Record.ToString() }, Values(changes, "students_added[*].ea7_record_id"));
                Assert.Equal(new[] { "1" }, Values(changes, "students_added[*].roster_change_type"));
                Assert.Equal(new[] { dropped.ToString() }, Values(changes, "students_dropped[*].ea7_record_id"));
                Assert.Equal(new[] { "2" }, Values(changes, "students_dropped[*].roster_change_type"));
            }
        }

        [Fact]
        public void EE10_Filter_NarrowsTheCourses()
        {
            // The two courses differ in DATECHANGED, 2010 and 2024, which lie on either side of
            // the filter's 2020-01-01 bound.
            _f.Database.Scalar("insert into dbo.EA7COURSES (COURSEID, COURSENAME, DATECHANGED) values (@p0, @p1, @p2)", "OLD10", "Old EE10", new DateTime(2010, 1, 1));
            _f.Database.Scalar("insert into dbo.EA7COURSES (COURSEID, COURSENAME, DATECHANGED) values (@p0, @p1, @p2)", "NEW10", "New EE10", new DateTime(2024, 1, 1));
            var all = Get("schedule/academic_years/0/courses").ToString();
            Assert.Contains("Old EE10", all);
            // The filter text, (course.date_changed gt "2020-01-01T00:00:00"), is escaped so that
            // its spaces, quotes and parentheses survive in the query; Get then adds &token=.
            var changed = Get("schedule/academic_years/0/courses?filter=" + Uri.EscapeDataString("(course.date_changed gt \"2020-01-01T00:00:00\")")).ToString();
            Assert.Contains("New EE10", changed);
            Assert.DoesNotContain("Old EE10", changed);

            var x = NewSchool("EE10", 2046);
            // The pupil is backdated to 2010, so only the person added in 2024 passes the person
            // filter below.
            _f.Database.Scalar("update dbo.EA7RECORDS set DATECHANGED = @p0 where EA7RECORDSID = @p1", new DateTime(2010, 1, 1), x.Record);
            var recent = NewPerson(x, "Recent EE10", new DateTime(2024, 1, 1), false);
            var people = "person/academic_years/" + x.Year + "/people";
            // Without a filter both students of the year come back, the pupil first.
            Assert.Equal(new[] { x.Record.ToString(), recent.ToString() }, Values(Get(people), "students[*].ea7_record_id"));
            Assert.Equal(new[] { recent.ToString() }, Values(Get(people + "?filter=" + Uri.EscapeDataString("(person.date_changed gt \"2020-01-01T00:00:00\")")), "students[*].ea7_record_id"));
        }

        /// <summary>
        /// Appends select scope_identity() so that the batch returns the identity the insert made,
        /// which SQL Server gives as a decimal; Convert.ToInt32 turns it into an int.
        /// </summary>
        private int Insert(string sql, params object[] values)
        {
            return Convert.ToInt32(_f.Database.Scalar(sql + "; select scope_identity()", values));
        }

        [Fact]
        public void EE6_MarkingColumns_ByClassYearSession_AndTranslationTables()
        {
            var x = NewSchool("EE6", 2045);
            // The class term's marking columns carry the column NewSchool made and the translation
            // table linked to it through EA7COURSEGRADINGINFOGRADES.
            Assert.Equal(new[] { x.Column.ToString() }, Values(Get("grade/classes/" + x.ClassTerm + "/marking_columns"), "ea7_marking_column_id"));
            Assert.Equal(new[] { x.Table.ToString() }, Values(Get("grade/classes/" + x.ClassTerm + "/marking_columns"), "ea7_translation_table_id"));
            Assert.Contains("EE6 midterm", Values(Get("configuration/academic_years/" + x.Year + "/marking_columns"), "description"));
            // The session holds only this school's one column, so the list must be exactly its
            // description.
            Assert.Equal(new[] { "EE6 midterm" }, Values(Get("configuration/sessions/" + x.Session + "/marking_columns"), "description"));
            // The translation table holds the single entry A+.
            Assert.Equal(new[] { "A+" }, Values(Get("grade/translation_tables/" + x.Table), "grade"));
        }

        [Fact]
        public void EE8_Person_ById()
        {
            // A student on no class, read back by its record id alone.
            var record = Insert("insert into dbo.EA7RECORDS (RECORDTYPE, FIRSTNAME, LASTNAME, NAMEFORDISPLAY) values (1, @p0, @p1, @p2)", "Ada", "Lovelace", "Ada Lovelace");
            Insert("insert into dbo.EA7STUDENTS (EA7RECORDSID, GRADELEVEL) values (@p0, @p1)", record, "10");
            var person = Get("person/people/" + record).ToString();
            Assert.Contains("Lovelace", person);
            Assert.Contains("Ada", person);

            var x = NewSchool("EE8", 2042);
            var teacher = NewPerson(x, "Teacher EE8", null, true);
            // The parent is tied to the pupil through EA7RELATIONSHIPS, and both get one address
            // in a single two-row insert.
            var parent = Insert("insert into dbo.EA7RECORDS (RECORDTYPE, NAMEFORDISPLAY) values (1, @p0)", "Parent EE8");
            Insert("insert into dbo.EA7RELATIONSHIPS (EA7RECORDSID, RELATIONRECORDSID) values (@p0, @p1)", x.Record, parent);
            // For this two-row insert Insert returns the identity of the last row, and that value
            // is not used.
            Insert("insert into dbo.EA7ADDRESSES (EA7RECORDSID, ADDRESSBLOCK) values (@p0, @p1), (@p2, @p3)", x.Record, "1 Pupil Lane", parent, "2 Parent Road");

            // The person's own address on the person, the relation's on the relation.
            var one = Get("person/people/" + x.Record);
            Assert.Equal(new[] { "1 Pupil Lane" }, Values(one, "people[*].addresses[*].address_block"));
            Assert.Equal(new[] { "2 Parent Road" }, Values(one, "relations[*].person.addresses[*].address_block"));
            // The same people list is checked at year, session and term level; NewSchool made each
            // of them, so each holds just the pupil and the teacher.
            foreach (var list in new[] { "academic_years/" + x.Year, "sessions/" + x.Session, "terms/" + x.Term })
            {
                var people = Get("person/" + list + "/people");
                Assert.Equal(new[] { x.Record.ToString() }, Values(people, "students[*].ea7_record_id"));
                Assert.Equal(new[] { "10" }, Values(people, "students[*].grade_level"));
                Assert.Equal(new[] { "1 Pupil Lane" }, Values(people, "students[*].addresses[*].address_block"));
                Assert.Equal(new[] { "2 Parent Road" }, Values(people, "students[*].relations[*].person.addresses[*].address_block"));
                Assert.Equal(new[] { teacher.ToString() }, Values(people, "faculty[*].ea7_record_id"));
            }
        }

        /// <summary>A year with a session, a term, a course's class (class term), a marking column graded by a translation table, and one student on the roster.</summary>
        private class School
        {
            /// <summary>
            /// Ids of the rows NewSchool inserts, kept for building URLs and for comparing with the
            /// ids returned.
            /// </summary>
            public int Year, Session, Term, Course, Class, ClassTerm, Column, Table, Entry, Record, Student, StudentCourse;
        }

        /// <summary>
        /// Inserts each row after the rows it refers to. The year and the term both run from 1
        /// September of endYear - 1 to 30 June of endYear, so 2041 gives 2040-09-01 to 2041-06-30.
        /// </summary>
        private School NewSchool(string name, int endYear)
        {
            var x = new School();
            // @p0 appears twice, so SHORTDESC and DESCRIPTION both take name.
            x.Year = Insert("insert into dbo.EA7ACADEMICYEARS (SHORTDESC, DESCRIPTION, STARTDATE, ENDDATE) values (@p0, @p0, @p1, @p2)", name, new DateTime(endYear - 1, 9, 1), new DateTime(endYear, 6, 30));
            x.Session = Insert("insert into dbo.EA7SESSIONS (EA7ACADEMICYEARSID, DESCRIPTION, LENGTHINTERMS) values (@p0, @p1, 1)", x.Year, name + " session");
            x.Term = Insert("insert into dbo.EA7TERMS (EA7SESSIONSID, DESCRIPTION, STARTDATE, ENDDATE) values (@p0, @p1, @p2, @p3)", x.Session, name + " term", new DateTime(endYear - 1, 9, 1), new DateTime(endYear, 6, 30));
            x.Course = Insert("insert into dbo.EA7COURSES (COURSEID, COURSENAME) values (@p0, @p1)", name + "C", name + " course");
            Insert("insert into dbo.EA7COURSESESSIONS (EA7COURSESID, EA7SESSIONSID) values (@p0, @p1)", x.Course, x.Session);
            x.Class = Insert("insert into dbo.EA7CLASSES (EA7COURSESID, EA7SESSIONSID, SECTION) values (@p0, @p1, @p2)", x.Course, x.Session, "A");
            // The class ties the course to the session; the class term ties the class to the term,
            // and its id is what the endpoints take as a class.
            x.ClassTerm = Insert("insert into dbo.EA7CLASSTERMS (EA7CLASSESID, EA7TERMSID) values (@p0, @p1)", x.Class, x.Term);
            x.Column = Insert("insert into dbo.EA7MARKINGCOLUMNS (EA7SESSIONSID, DESCRIPTION, SHORTDESCRIPTION, SEQUENCE) values (@p0, @p1, @p2, 1)", x.Session, name + " midterm", "MT");
            x.Table = Insert("insert into dbo.EA7TRANSLATIONTABLES (NAME, LOWESTNUMERICGRADEALLOWED, HIGHESTNUMERICGRADEALLOWED) values (@p0, 0, 100)", name + " letters");
            x.Entry = Insert("insert into dbo.EA7TRANSLATIONTABLEENTRIES (EA7TRANSLATIONTABLESID, GRADE, SEQUENCE) values (@p0, @p1, 1)", x.Table, "A+");
            // This row makes the column, graded through the translation table, apply to the course
            // in the session.
            Insert("insert into dbo.EA7COURSEGRADINGINFOGRADES (EA7COURSESID, EA7SESSIONSID, EA7MARKINGCOLUMNSID, VALUESALLOWED, EA7TRANSLATIONTABLESID) values (@p0, @p1, @p2, 1, @p3)", x.Course, x.Session, x.Column, x.Table);
            x.Record = Insert("insert into dbo.EA7RECORDS (RECORDTYPE, FIRSTNAME, LASTNAME, NAMEFORDISPLAY) values (1, @p0, @p1, @p2)", "Pupil", name, "Pupil " + name);
            x.Student = Insert("insert into dbo.EA7STUDENTS (EA7RECORDSID, GRADELEVEL) values (@p0, @p1)", x.Record, "10");
            // The enrolment refers to the EA7STUDENTS id, not the record id, and is dated 2
            // September, a day into the year.
            x.StudentCourse = Insert("insert into dbo.EA7STUDENTCOURSES (EA7STUDENTSID, EA7CLASSESID, EA7TERMSID, EA7SESSIONSID, DATEADDED) values (@p0, @p1, @p2, @p3, @p4)",
                x.Student, x.Class, x.Term, x.Session, new DateTime(endYear - 1, 9, 2));
            return x;
        }

        /// <summary>A record on the school's class: a teacher of the class, or a student added to it.</summary>
        private int NewPerson(School x, string name, DateTime? changed, bool teacher)
        {
            // A null changed date is stored as DBNull; the (object) cast lets ?? combine the
            // DateTime? with DBNull.Value.
            var record = Insert("insert into dbo.EA7RECORDS (RECORDTYPE, NAMEFORDISPLAY, DATECHANGED) values (1, @p0, @p1)", name, (object)changed ?? DBNull.Value);
            // A teacher only gets an EA7CLASSFACULTY row. A student gets an EA7STUDENTS row at
            // grade level 11 and an enrolment dated 2041-09-03 in the school's class, term and
            // session.
            if (teacher)
                Insert("insert into dbo.EA7CLASSFACULTY (EA7CLASSESID, EA7RECORDSID) values (@p0, @p1)", x.Class, record);
            else
                Insert("insert into dbo.EA7STUDENTCOURSES (EA7STUDENTSID, EA7CLASSESID, EA7TERMSID, EA7SESSIONSID, DATEADDED) values (@p0, @p1, @p2, @p3, @p4)",
                    Insert("insert into dbo.EA7STUDENTS (EA7RECORDSID, GRADELEVEL) values (@p0, @p1)", record, "11"), x.Class, x.Term, x.Session, new DateTime(2041, 9, 3));
            return record;
        }

        [Fact]
        public void EE7_Grades_AndFAWebGrades_PostedAndReadBack()
        {
            var x = NewSchool("EE7", 2044);
            var grades = "grade/classes/" + x.ClassTerm + "/marking_columns/" + x.Column + "/grades";
            // The grade list is empty before the post, so the A+ read later comes from the post.
            Assert.Empty(Values(Get(grades), "grade"));
            Post("grade/class", new { grades = new[] { new { ea7_marking_column_id = x.Column, ea7_student_course_id = x.StudentCourse, ea7_translation_table_entry_id = x.Entry, grade = "A+", grade_type = 1, ea7_record_id = x.Record } } });
            Assert.Equal(new[] { "A+" }, Values(Get(grades), "grade"));
            // Kept as the translation table's entry.
            Assert.Equal(x.Entry, Convert.ToInt32(_f.Database.Scalar("select EA7TRANSLATIONTABLEENTRIESID from dbo.EA7STUDENTGRADES where EA7STUDENTCOURSESID = @p0 and EA7MARKINGCOLUMNSID = @p1", x.StudentCourse, x.Column)));

            var faweb = "faweb_grade/classes/" + x.ClassTerm + "/marking_columns/" + x.Column + "/grades";
            // Before any FA web grade is posted, the list already holds a row for the enrolled
            // student.
            Assert.Equal(new[] { x.StudentCourse.ToString() }, Values(Get(faweb), "ea7_student_course_id"));
            // Here ea7_class_id is the class term id.
            Post("faweb_grade/class", new { faweb_grades = new[] { new { ea7_class_id = x.ClassTerm, ea7_marking_column_id = x.Column, ea7_student_course_id = x.StudentCourse, ea7_record_id = x.Record, grade = "B" } } });
            Assert.Equal(new[] { "B" }, Values(Get(faweb), "grade"));

            // A gradebook grade of a student no longer on file is listed with the warning, beside the others.
            Insert("insert into dbo.EA7STUDENTGRADEBOOKGRADES (EA7CLASSESID, EA7MARKINGCOLUMNSID, EA7STUDENTCOURSESID, EA7STUDENTSID, GRADE) values (@p0, @p1, @p2, @p3, @p4)",
                x.Class, x.Column, x.StudentCourse + 1000, x.Student + 1000, "C");
            // Both grades come back: B for the enrolled student and C for the gradebook row whose
            // ids are 1000 past the real ones; only one row carries the warning message.
            var withGone = Get(faweb);
            Assert.Equal(new[] { "B", "C" }, Values(withGone, "grade"));
            Assert.Equal(new[] { "Student may be dropped or withdrawn." }, Values(withGone, "message"));
        }
    }
}
