/*
 * Configures the Web API help pages on the HttpConfiguration it is given. It first installs a
 * documentation provider that reads several XML comment files. It then registers sample objects
 * keyed by type, and sample request and response bodies for particular controller actions in both
 * application/json and text/json. Last, it records the DTO type each action really returns.
 * Actions are named by controller and action strings, so an entry only applies where those names
 * match exactly.
 */
using Eltelix.WebServices.EE.DTO;
using Eltelix.WebServices.HelpPage;
using Eltelix.WebServices.ServiceComponents.DTO;
using System.Collections.Generic;
using System.Net.Http.Headers;
using System.Web.Http;

namespace Eltelix.WebServices.ServiceLibrary.WebApi
{
    /// <summary>
    /// Holds no state; all work is in Register, which writes straight into the configuration passed
    /// to it.
    /// </summary>
    public static class HelpPageConfig
    {
        /// <summary>
        /// Each call adds documentation, sample and response type entries to the given
        /// configuration, in the order written below.
        /// </summary>
        public static void Register(HttpConfiguration config)
        {
            // Prepopulate the API Documentation
            // Note that the order here is important
            //  so the xml file with comments from
            //  Eltelix.WebServices.EE.ServiceLibrary
            //  will be the one to populate comments
            config.SetDocumentationProvider(new MultipleXmlDocumentationProvider(
                new string[]{
                    "Eltelix.WebServices.EE.ServiceLibrary.xml",
                    "Eltelix.WebServices.EE.DTO.xml",
                    "Eltelix.WebServices.ServiceComponents.xml"
       }));

            // Keys are DTO types and values are prebuilt instances from the sample classes. A
            // collection initializer calls Add, so listing the same type twice would throw
            // ArgumentException when Register runs. The AccessToken key gets AccessTokenResponse,
            // not AccessTokenSample.AccessToken, which is registered below as a request body.
            config.SetSampleObjects(new Dictionary<System.Type, object>
                {
                    { typeof(AcademicYearList), AcademicYearSample.AcademicYearList },
                    { typeof(AccessToken), AccessTokenSample.AccessTokenResponse},
                    { typeof(AttendanceByClassList), AttendanceSample.AttendanceByClassGetReponseList },
                    { typeof(AttendanceByDayList), AttendanceSample.AttendanceByDayList },
                    { typeof(AttendanceCodeList), AttendanceCodeSample.AttendanceCodeList },
                    { typeof(ClassTermsList), ClassTermSample.ClassTermsList },
                    { typeof(CodeTableList), CodeTableSample.CodeTableList },
                    { typeof(ClassMarkingColumnList), ClassMarkingColumnSample.ClassMarkingColumnList },
                    { typeof(CourseList), CourseSample.CourseList },
                    { typeof(GradeList), GradeSample.GradeGetReponseList },
                    { typeof(FAWebGradeList), FAWebGradeSample.GradeGetReponseList },
                    { typeof(MarkingColumnList), MarkingColumnSample.MarkingColumnList },
                    { typeof(PeopleByTypeList), PeopleByTypeSample.PeopleByTypeList},
                    { typeof(PersonList), PersonSample.PersonList },
                    { typeof(SSOSettingList), SSOSettingSample.SSOSettingList },
                    { typeof(TableEntryList), TableEntrySample.TableEntryList },
                    { typeof(TranslationTableList), TranslationTableSample.TranslationTableList },
                });

            // Request samples are keyed by sample, media type, controller and action, so each one
            // is set once per JSON media type. Without the text/json line, the text/json view of
            // PostAttendanceByClass would not get this sample from here.
            config.SetSampleRequest(AttendanceSample.AttendanceByClassPostRequestList, new MediaTypeHeaderValue("application/json"), "Attendance", "PostAttendanceByClass");
            config.SetSampleRequest(AttendanceSample.AttendanceByClassPostRequestList, new MediaTypeHeaderValue("text/json"), "Attendance", "PostAttendanceByClass");
            // The two grade posts take different request lists from their own sample classes,
            // matching the separate GradeList and FAWebGradeList types set for them below.
            config.SetSampleRequest(GradeSample.GradePostRequestList, new MediaTypeHeaderValue("application/json"), "Grade", "PostGradesByClassMC");
            config.SetSampleRequest(GradeSample.GradePostRequestList, new MediaTypeHeaderValue("text/json"), "Grade", "PostGradesByClassMC");
            config.SetSampleRequest(FAWebGradeSample.GradePostRequestList, new MediaTypeHeaderValue("application/json"), "Grade", "PostFAWebGradesByClassMC");
            config.SetSampleRequest(FAWebGradeSample.GradePostRequestList, new MediaTypeHeaderValue("text/json"), "Grade", "PostFAWebGradesByClassMC");
            // PostAccessToken shows AccessTokenSample.AccessToken as its request body, while its
            // response sample and the type map both use AccessTokenResponse.
            config.SetSampleRequest(AccessTokenSample.AccessToken, new MediaTypeHeaderValue("application/json"), "Security", "PostAccessToken");
            config.SetSampleRequest(AccessTokenSample.AccessToken, new MediaTypeHeaderValue("text/json"), "Security", "PostAccessToken");
            
            // Response samples are set for a single action and media type, apart from the
            // type-keyed map above, and only four actions get one here.
            config.SetSampleResponse(AttendanceSample.AttendanceByClassPostReponseList, new MediaTypeHeaderValue("application/json"), "Attendance", "PostAttendanceByClass");
            config.SetSampleResponse(AttendanceSample.AttendanceByClassPostReponseList, new MediaTypeHeaderValue("text/json"), "Attendance", "PostAttendanceByClass");
            // GetStaticCodeTableEntries shares TableEntryList with the other code table entry
            // actions. Its response sample is StaticTableEntryList rather than the TableEntryList
            // sample from the type map.
            config.SetSampleResponse(TableEntrySample.StaticTableEntryList, new MediaTypeHeaderValue("application/json"), "Global", "GetStaticCodeTableEntries");
            config.SetSampleResponse(TableEntrySample.StaticTableEntryList, new MediaTypeHeaderValue("text/json"), "Global", "GetStaticCodeTableEntries");
            config.SetSampleResponse(GradeSample.GradePostReponseList, new MediaTypeHeaderValue("application/json"), "Grade", "PostGradesByClassMC");
            config.SetSampleResponse(GradeSample.GradePostReponseList, new MediaTypeHeaderValue("text/json"), "Grade", "PostGradesByClassMC");
            config.SetSampleResponse(AccessTokenSample.AccessTokenResponse, new MediaTypeHeaderValue("application/json"), "Security", "PostAccessToken");
            config.SetSampleResponse(AccessTokenSample.AccessTokenResponse, new MediaTypeHeaderValue("text/json"), "Security", "PostAccessToken");

            // Actual types are determined based on Http Header/Media types before
            // DTO responses are wrapped in HttpResponseMessage objects. This causes
            // api methods that return DTOs to show up as returning
            // System.Net.Http.HttpResponseMessage instead of the actual object.
            //
            // Below are the overrides that make API documentation show up correctly.

            config.SetActualResponseType(typeof(AttendanceCodeList), "Attendance", "GetAttendanceCodes");
            // Each call ties one controller and action name to the DTO type shown as its response,
            // and several actions may share one type. For example, the attendance get and post
            // actions share the two attendance list types.
            config.SetActualResponseType(typeof(AttendanceByClassList), "Attendance", "GetAttendanceByClass");
            config.SetActualResponseType(typeof(AttendanceByDayList), "Attendance", "GetAttendanceByDay");
            config.SetActualResponseType(typeof(AttendanceByClassList), "Attendance", "PostAttendanceByClass");
            config.SetActualResponseType(typeof(AttendanceByDayList), "Attendance", "PostAttendanceByDay");
            // GetMarkingColumnsByYear is documented as returning SessionList, while
            // GetMarkingColumnsBySession returns MarkingColumnList.
            config.SetActualResponseType(typeof(SessionList), "Configuration", "GetMarkingColumnsByYear");
            config.SetActualResponseType(typeof(MarkingColumnList), "Configuration", "GetMarkingColumnsBySession");
            config.SetActualResponseType(typeof(CodeTableList), "Global", "GetCodeTables");
            config.SetActualResponseType(typeof(TableEntryList), "Global", "GetCodeTableEntries");
            config.SetActualResponseType(typeof(TableEntryList), "Global", "GetCodeTableEntriesByName");
            config.SetActualResponseType(typeof(TableEntryList), "Global", "GetStaticCodeTableEntries");
            config.SetActualResponseType(typeof(SSOSettingList), "Global", "GetSSOSettings");
            // The SSO settings post is documented with the same SSOSettingList type as the get.
            config.SetActualResponseType(typeof(SSOSettingList), "Global", "PostSSOSettings");
            config.SetActualResponseType(typeof(PersonList), "Person", "GetPerson");
            config.SetActualResponseType(typeof(PeopleByTypeList), "Person", "GetPeopleByYear");
            config.SetActualResponseType(typeof(PeopleByTypeList), "Person", "GetPeopleBySession");
            config.SetActualResponseType(typeof(PeopleByTypeList), "Person", "GetPeopleByTerm");
            config.SetActualResponseType(typeof(AcademicYearList), "Schedule", "GetAcademicYears");
            config.SetActualResponseType(typeof(ClassTermsList), "Schedule", "GetClassTermsByYear");
            config.SetActualResponseType(typeof(ClassTermsList), "Schedule", "GetClassTermsBySession");
            config.SetActualResponseType(typeof(ClassTermsList), "Schedule", "GetClassTermsByTerm");
            config.SetActualResponseType(typeof(ClassTermsList), "Schedule", "GetClassTermByID");
            config.SetActualResponseType(typeof(CourseList), "Schedule", "GetCoursesByYear");
            config.SetActualResponseType(typeof(CourseList), "Schedule", "GetCoursesBySession");
            config.SetActualResponseType(typeof(CourseList), "Schedule", "GetCourse");
            // The four roster change actions reuse ClassTermsList, the same type as the class term
            // lookups above them.
            config.SetActualResponseType(typeof(ClassTermsList), "Schedule", "GetRosterChanges");
            config.SetActualResponseType(typeof(ClassTermsList), "Schedule", "GetRosterChangesByYear");
            config.SetActualResponseType(typeof(ClassTermsList), "Schedule", "GetRosterChangesBySession");
            config.SetActualResponseType(typeof(ClassTermsList), "Schedule", "GetRosterChangesByTerm");
            // In the Grade controller, GetMarkingColumnsByClass returns ClassMarkingColumnList, a
            // different type from the MarkingColumnList used by the Configuration controller.
            config.SetActualResponseType(typeof(ClassMarkingColumnList), "Grade", "GetMarkingColumnsByClass");
            config.SetActualResponseType(typeof(TranslationTableList), "Grade", "GetTranslationTables");
            // Each grade get and post pair shares one type: GradeList for the plain actions and
            // FAWebGradeList for the FAWeb ones.
            config.SetActualResponseType(typeof(GradeList), "Grade", "GetGradesByClassMC");
            config.SetActualResponseType(typeof(GradeList), "Grade", "PostGradesByClassMC");
            config.SetActualResponseType(typeof(FAWebGradeList), "Grade", "GetFAWebGradesByClassMC");
            config.SetActualResponseType(typeof(FAWebGradeList), "Grade", "PostFAWebGradesByClassMC");
            // PostAccessToken is documented with AccessToken, the same type that is keyed to
            // AccessTokenResponse in the sample map above.
            config.SetActualResponseType(typeof(AccessToken), "Security", "PostAccessToken");
        }
    }
}
