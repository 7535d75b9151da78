/*
 * Defines the course catalogue contracts for the web API: a course list wrapper, a course with its
 * lookup lists, and the scheduling restrictions that carry start terms. The types nest. A
 * CourseList holds Course objects, each Course can hold SchedulingRestriction entries, and each of
 * those holds Term start terms. Every property has matching DataContract and Newtonsoft JSON
 * names, and nullable types let unset values be left out of DataContract output. Each type
 * implements CreateHypermedia by passing itself to the shared helper.
 */
#region Using
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Json;
using System.Web.Http;
using System.Web.Http.Routing;
using Eltelix.WebServices.ServiceComponents.DTO;


using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
#endregion //Using

namespace Eltelix.WebServices.EE.DTO
{
    #region CourseList
    /// <summary>
    /// Contract for Course object List Class.
    /// </summary>
    [DataContract(Name = "courses",
                  Namespace = "http://services.example/")]
    public sealed class CourseList : IWapiCollection<Course>
    {
        /// <summary>
        /// Starts Items as an empty list, so a list built in code can be filled straight away and
        /// serializes as an empty courses array rather than being omitted. DataContractSerializer
        /// does not run constructors when deserializing, so Items can still be null there if the
        /// courses key is absent.
        /// </summary>
        public CourseList()
        {
            Items = new List<Course>();
        }

        #region Public Properties
        ///<summary>
        /// Get/ Set Field: courses
        /// </summary>
        [DataMember(Name = "courses", EmitDefaultValue = false)]
        [JsonProperty("courses")]
        public IList<Course> Items { get; set; }
        #endregion

        #region IWapiCollection members

        ///<summary>
        /// Get/ Set Field: message
        /// </summary>
        [DataMember(Name = "message", EmitDefaultValue = false)]
        [JsonProperty("message")]
        public string Message { get; set; }

        ///<summary>
        /// Get/ Set Field: links
        /// </summary>
        [DataMember(Name = "links", EmitDefaultValue = false)]
        [JsonProperty("links")]
        public IList<WapiLink> Links { get; set; }
        #endregion

        /// <summary>
        /// Builds links for the whole collection via CreateHypermedias with Course as the type
        /// argument.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject) { WapiItemExtensions.CreateHypermedias<Course>(this, urlHelper, topObject); }
    }
    #endregion

    #region Course
    /// <summary>
    /// Contract for Course object Class.
    /// </summary>
    [DataContract(Name = "course", Namespace = "http://services.example/")]
    public sealed class Course : IWapiItem
    {
        #region Public Properties

        /// <summary>
        /// ea7_course_id is a numeric id while course_id is a string; both are sent under separate
        /// keys.
        /// </summary>
        [DataMember(Name = "ea7_course_id", EmitDefaultValue = false)]
        [JsonProperty("ea7_course_id")]
        public int? EA7CourseID { get; set; }

        [DataMember(Name = "course_id", EmitDefaultValue = false)]
        [JsonProperty("course_id")]
        public string CourseID { get; set; }

        [DataMember(Name = "course_name", EmitDefaultValue = false)]
        [JsonProperty("course_name")]
        public string CourseName { get; set; }

        [DataMember(Name = "date_changed", EmitDefaultValue = false)]
        [JsonProperty("date_changed")]
        public DateTime? DateChanged { get; set; }

        [DataMember(Name = "description", EmitDefaultValue = false)]
        [JsonProperty("description")]
        public string Description { get; set; }

        /// <summary>
        /// NoLongerOffered is bool?, so null is omitted from output, while false is still written,
        /// because for a nullable member only null counts as the default.
        /// </summary>
        [DataMember(Name = "no_longer_offered", EmitDefaultValue = false)]
        [JsonProperty("no_longer_offered")]
        public bool? NoLongerOffered { get; set; }

        [DataMember(Name = "school_id", EmitDefaultValue = false)]
        [JsonProperty("school_id")]
        public int? SchoolID { get; set; }

        [DataMember(Name = "school_name", EmitDefaultValue = false)]
        [JsonProperty("school_name")]
        public string SchoolName { get; set; }

        /// <summary>
        /// CourseTypes, Departments and GradeLevels are lists of TableEntry with no initializer, so
        /// a course built in code has null lists, and their keys are omitted until the lists are
        /// assigned.
        /// </summary>
        [DataMember(Name = "course_types", EmitDefaultValue = false)]
        [JsonProperty("course_types")]
        public List<TableEntry> CourseTypes { get; set; }

        [DataMember(Name = "departments", EmitDefaultValue = false)]
        [JsonProperty("departments")]
        public List<TableEntry> Departments { get; set; }

        [DataMember(Name = "grade_levels", EmitDefaultValue = false)]
        [JsonProperty("grade_levels")]
        public List<TableEntry> GradeLevels { get; set; }

        /// <summary>
        /// Nested restriction objects, each carrying its own list of start terms.
        /// </summary>
        [DataMember(Name = "scheduling_restrictions", EmitDefaultValue = false)]
        [JsonProperty("scheduling_restrictions")]
        public List<SchedulingRestriction> SchedulingRestrictions { get; set; }
        #endregion

        // IWapiItem members

        ///<summary>
        /// Get/ Set Field: message
        /// </summary>
        [JsonProperty("message")]
        [DataMember(Name = "message", EmitDefaultValue = false)]
        public string Message { get; set; }

        ///<summary>
        /// Get/ Set Field: links
        /// </summary>
        [JsonProperty("links")]
        [DataMember(Name = "links", EmitDefaultValue = false)]
        public IList<WapiLink> Links { get; set; }

        /// <summary>
        /// Calls the same helper as CourseList, but for a single course.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject) { WapiItemExtensions.CreateHypermedias<Course>(this, urlHelper, topObject); }
    }
    #endregion //Course

    #region SchedulingRestriction
    /// <summary>
    /// Let us select start terms from front-end
    /// </summary>
    public sealed class SchedulingRestriction :
        IWapiItem
    {
        #region Member Data
        /// <summary>
        /// The academic year and the session each appear as a numeric id plus a text label
        /// (AYShortDesc, SessionName), sent under separate keys.
        /// </summary>
        [JsonProperty("ea7_academic_year_id")]
        [DataMember(Name = "ea7_academic_year_id", EmitDefaultValue = false)]
        public int? EA7AcademicYearID { get; set; }

        [JsonProperty("academic_year_short_description")]
        [DataMember(Name = "academic_year_short_description", EmitDefaultValue = false)]
        public string AYShortDesc { get; set; }

        [JsonProperty("ea7_session_id")]
        [DataMember(Name = "ea7_session_id", EmitDefaultValue = false)]
        public int? EA7SessionID { get; set; }

        [JsonProperty("session_name")]
        [DataMember(Name = "session_name", EmitDefaultValue = false)]
        public string SessionName { get; set; }

        [JsonProperty("length_in_terms")]
        [DataMember(Name = "length_in_terms", EmitDefaultValue = false)]
        public int? LengthInTerms { get; set; }

        /// <summary>
        /// StartTerms has no initializer, so it is null until assigned, unlike CourseList.Items,
        /// which its constructor fills.
        /// </summary>
        [JsonProperty("start_terms")]
        [DataMember(Name = "start_terms", EmitDefaultValue = false)]
        public List<Term> StartTerms { get; set; }
        #endregion
        #region IWapiItem
        ///<summary>
        /// Get/ Set Field: message
        /// </summary>
        [JsonProperty("message")]
        [DataMember(Name = "message", EmitDefaultValue = false)]
        public string Message { get; set; }

        ///<summary>
        /// Get/ Set Field: links
        /// </summary>
        [DataMember(Name = "links", EmitDefaultValue = false)]
        [JsonProperty("links")]
        public IList<WapiLink> Links { get; set; }
        #endregion

        /// <summary>
        /// Passes this restriction to CreateHypermedias with Term, not SchedulingRestriction, as
        /// the type argument.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject) { WapiItemExtensions.CreateHypermedias<Term>(this, urlHelper, topObject); }
    }
    #endregion //SchedulingRestriction
}
