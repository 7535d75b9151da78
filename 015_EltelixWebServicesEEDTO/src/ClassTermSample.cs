/*
 * Builds sample class term data from the CourseSample and PersonSample fixtures. Each read of
 * ClassTermsList constructs three new ClassTerm objects and a new list, so a caller can change the
 * result without affecting later reads. The course ID, name and EA7CourseID are read from
 * CourseSample.Course2 and Course3. Those getters build a new Course on each access, so these
 * values always match the course samples.
 */
using System;
using System.Collections.Generic;
using Newtonsoft.Json;
using Eltelix.WebServices.ServiceComponents.DTO;

namespace Eltelix.WebServices.EE.DTO
{
    public class ClassTermSample
    {
        public static ClassTermsList ClassTermsList
        {
            get
            {
                // Course2 appears twice, as a Fall term (EA7TermID 107) and a Spring term (108) of
                // section 1, with the same faculty and students. Only the term fields and
                // EA7ClassTermID (4781 versus 4782) differ.
                ClassTerm class1 = new ClassTerm
                {
                    CourseID = CourseSample.Course2.CourseID,
                    CourseName = CourseSample.Course2.CourseName,
                    EA7CourseID = CourseSample.Course2.EA7CourseID,
                    EA7ClassTermID = 4781,
                    EA7TermID = 107,
                    EA7TermName = "Fall",
                    Section = "1",
                    DateChanged = new System.DateTime(2006, 5, 4),
                    Faculty = new List<Faculty>{PersonSample.Faculty1},
                    Students = new List<Student>{PersonSample.Student1,PersonSample.Student2}
                };
                ClassTerm class2 = new ClassTerm
                {
                    CourseID = CourseSample.Course2.CourseID,
                    CourseName = CourseSample.Course2.CourseName,
                    EA7CourseID = CourseSample.Course2.EA7CourseID,
                    EA7ClassTermID = 4782,
                    EA7TermID = 108,
                    EA7TermName = "Spring",
                    Section = "1",
                    DateChanged = new System.DateTime(2006, 5, 4),
                    Faculty = new List<Faculty> { PersonSample.Faculty1 },
                    Students = new List<Student> { PersonSample.Student1, PersonSample.Student2 }
                };
                // Course3 section 5 shares term 107 with class1 but has different faculty.
                // Student1 is enrolled here too, so that student appears in all three class terms.
                ClassTerm class3 = new ClassTerm
                {
                    CourseID = CourseSample.Course3.CourseID,
                    CourseName = CourseSample.Course3.CourseName,
                    EA7CourseID = CourseSample.Course3.EA7CourseID,
                    EA7ClassTermID = 2776,
                    EA7TermID = 107,
                    EA7TermName = "Fall",
                    Section = "5",
                    DateChanged = new System.DateTime(2006, 5, 4),
                    Faculty = new List<Faculty> { PersonSample.Faculty2 },
                    Students = new List<Student> { PersonSample.Student1, PersonSample.Student3 }
                };

                return new ClassTermsList
                {
                    Items = new List<ClassTerm>
                    {
                        class1,class2,class3
                    }
                };
            }
        }
    }
}
