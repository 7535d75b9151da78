/*
 * Defines the serialized shape of a class term list and of a single class term, giving matching
 * JSON and data contract names such as "classes" and "ea7_class_id". ClassTermsList wraps
 * ClassTerm items as an IWapiCollection, and ClassTerm is the IWapiItem for one course offering
 * with its term, section, faculty and students. Both CreateHypermedia methods call the
 * CreateHypermedias extension with the caller's topObject. ClassTerm also passes that same
 * topObject on with its Faculty and Students lists.
 */
using Eltelix.WebServices.ServiceComponents.DTO;
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Runtime.Serialization;
using System.Web.Http;
using System.Web.Http.Routing;

using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    /// <summary>
    /// Serialized as "classes" in the eltelix.com namespace, and the collection member is also
    /// named "classes", so the items sit under a "classes" key inside the object.
    /// </summary>
    [DataContract(Name = "classes", Namespace = "http://eltelix.com/")]
    /// <summary>
    /// Holds list of 0 to n number of Class objects.
    /// </summary>
    public sealed class ClassTermsList : IWapiCollection<ClassTerm>
    {
        /// <summary>
        /// Constructor of this object.
        /// </summary>
        public ClassTermsList()
        {
            // Items starts as an empty list so class terms can be added at once. EmitDefaultValue
            // = false on the members drops a null list, message or links from data contract
            // output, but an empty list is still written.
            this.Items = new List<ClassTerm>();
        }

        [JsonProperty("classes")]
        [DataMember(Name = "classes", EmitDefaultValue = false)]
        public IList<ClassTerm> Items { get; set; }

        [JsonProperty("message")]
        [DataMember(Name = "message", EmitDefaultValue = false)]
        public string Message { get; set; }

        [JsonProperty("links")]
        [DataMember(Name = "links", EmitDefaultValue = false)]
        public IList<WapiLink> Links { get; set; }

        /// <summary>
        /// topObject is not reassigned here; it is passed on by value to CreateHypermedias, so the
        /// caller's reference is left as it was.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
            this.CreateHypermedias(urlHelper, topObject);
        }
    }

    /// <summary>
    /// Holds a single Class object.
    /// </summary>
    [DataContract(Name = "class", Namespace = "http://eltelix.com/")]
    public sealed class ClassTerm : IWapiItem
    {
        /// <summary>
        /// Nullable, so an unset ID is left out of data contract output instead of being written as
        /// 0; the same holds for EA7CourseID and EA7TermID.
        /// </summary>
        [JsonProperty("ea7_class_id")]
        [DataMember(Name = "ea7_class_id", EmitDefaultValue = false)]
        public int? EA7ClassTermID { get; set; }

        [JsonProperty("course_id")]
        [DataMember(Name = "course_id", EmitDefaultValue = false)]
        public string CourseID { get; set; }

        [DataMember(Name = "course_name", EmitDefaultValue = false)]
        [JsonProperty("course_name")]
        public string CourseName { get; set; }

        [DataMember(Name = "ea7_course_id", EmitDefaultValue = false)]
        [JsonProperty("ea7_course_id")]
        public int? EA7CourseID { get; set; }

        [JsonProperty("section")]
        [DataMember(Name = "section", EmitDefaultValue = false)]
        public string Section { get; set; }

        [DataMember(Name = "ea7_term_id", EmitDefaultValue = false)]
        [JsonProperty("ea7_term_id")]
        public int? EA7TermID { get; set; }

        [DataMember(Name = "ea7_term_name", EmitDefaultValue = false)]
        [JsonProperty("ea7_term_name")]
        public string EA7TermName { get; set; }

        /// <summary>
        /// Nullable for the same reason: a null DateChanged is omitted, while any set value is
        /// written.
        /// </summary>
        [JsonProperty("date_changed")]
        [DataMember(Name = "date_changed", EmitDefaultValue = false)]
        public DateTime? DateChanged { get; set; }

        [DataMember(Name = "faculty", EmitDefaultValue = false)]
        [JsonProperty("faculty")]
        public List<Faculty> Faculty { get; set; }

        [DataMember(Name = "students", EmitDefaultValue = false)]
        [JsonProperty("students")]
        public List<Student> Students { get; set; }

        /// <summary>
        /// StudentsAdded and StudentsDropped serialize like Students but are not passed to
        /// CreateHypermediasChildList in CreateHypermedia below.
        /// </summary>
        [DataMember(Name = "students_added", EmitDefaultValue = false)]
        [JsonProperty("students_added")]
        public List<Student> StudentsAdded { get; set; }

        [JsonProperty("students_dropped")]
        [DataMember(Name = "students_dropped", EmitDefaultValue = false)]
        public List<Student> StudentsDropped { get; set; }

        [DataMember(Name = "message", EmitDefaultValue = false)]
        [JsonProperty("message")]
        public string Message { get; set; }

        [DataMember(Name = "links", EmitDefaultValue = false)]
        [JsonProperty("links")]
        public IList<WapiLink> Links { get; set; }

        #region Hypermedia

        /// <summary>
        /// Links for this class term are requested first. Then Faculty and then Students are passed
        /// to CreateHypermediasChildList with the topObject the caller supplied.
        /// </summary>
        public void CreateHypermedia(UrlHelper urlHelper, ref IWapiItem topObject)
        {
            this.CreateHypermedias(urlHelper, topObject);
            urlHelper.CreateHypermediasChildList(this.Faculty, topObject);

            urlHelper.CreateHypermediasChildList(Students, topObject);
        }
        #endregion
    }
}
