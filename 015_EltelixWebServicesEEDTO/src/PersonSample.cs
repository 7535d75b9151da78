/*
 * PersonSample holds fixed example people: three students, two faculty members, and a list
 * containing all five. Every property is expression-bodied, so each read builds a new object, and
 * samples that refer to one another get separate copies rather than shared references.
 */
using System;
using System.Collections.Generic;

namespace Eltelix.WebServices.EE.DTO
{
    public class PersonSample
    {
        /// <summary>
        /// This student has only a Bio, with no contact infos, relations or addresses, so those
        /// keys are absent from the output.
        /// </summary>
        public static Student Student1 => new Student
        {
            EA7RecordID = 75,
            NameForDisplay = "Samantha Rae Andrews",
            DateChanged = new DateTime(2014, 9, 2, 9, 43, 50, 55),
            Bio = new Bio()
            {
                BirthDate = new DateTime(2001, 9, 1),
                FirstName = "Samantha",
                ImportID = "WGL123456-75",
                LastName = "Andrews",
                MiddleName = "Rae",
                Nickname = "Sam",
                OnlineUserID = "samanthaan",
                RecordType = 6,
                UserDefinedID = "STU00187"
            },
        };

        /// <summary>
        /// This is the only sample with a contact info. Serializing it exercises the ContactInfos
        /// path in Person.CreateHypermedia.
        /// </summary>
        public static Student Student2 => new Student
        {
            EA7RecordID = 403,
            NameForDisplay = "Lisa Green",
            DateChanged = new DateTime(2014, 9, 2, 14, 25, 29, 34),
            Bio = new Bio()
            {
                BirthDate = new DateTime(2001, 2, 1),
                FirstName = "Lisa",
                ImportID = "WGL123456-403",
                LastName = "Green",
                RecordType = 6,
                UserDefinedID = "STU00189",
            },
            ContactInfos = new List<ContactInfo>()
            {
                new ContactInfo
                {
                    // The ID is set here but, unlike Relation, ContactInfo's serialization
                    // attributes are not shown.
                    ID = 5103,
                    TypeID = 111,
                    TypeValue = "Email",
                    Value = "lisa.green@mail.example"
                }
            }
        };

        /// <summary>
        /// This student has a Relation whose Person is a faculty sample, so serializing it nests a
        /// whole Faculty object under "relations".
        /// </summary>
        public static Student Student3 => new Student
        {
            EA7RecordID = 204,
            NameForDisplay = "Colvin Bryant",
            DateChanged = new DateTime(2014, 9, 2, 14, 15, 37, 9),
            Bio = new Bio()
            {
                BirthDate = new DateTime(2001, 10, 1),
                FirstName = "Colvin",
                ImportID = "WGL123456-204",
                LastName = "Bryant",
                OnlineUserID = "cb123",
                RecordType = 6,
                UserDefinedID = "STU00192"
            },
            Relations = new List<Relation>()
            {
                new Relation{ Person=Faculty2,
                    ID = 2313, RelationshipCodeID= 333, RelationshipCode="Mother", ReciprocalCodeID = 741, ReciprocalCode ="Son"
                }
            }
        };

        /// <summary>
        /// Faculty samples use the Faculty subclass but leave DepartmentPositions and Schools
        /// unset, so neither key appears in the output.
        /// </summary>
        public static Faculty Faculty1 => new Faculty
        {
            EA7RecordID = 9,
            NameForDisplay = "Mr. Norwood R Rentz, Sr.",
            DateChanged = new DateTime(2014, 8, 22, 10, 5, 10, 373),
            
            Bio = new Bio()
            {
                BirthDate = new DateTime(1970, 10, 1),
                FirstName = "Norwood",
                ImportID = "WGL123456-9",
                LastName = "Rentz",
                MiddleName = "R",
                RecordType = 8,
                Suffix = "Sr.",
                Title = "Mr.",
                UserDefinedID = "IND0009",
            },
        };

        /// <summary>
        /// This faculty member has no BirthDate and is the only sample with Deceased set.
        /// </summary>
        public static Faculty Faculty2 => new Faculty
        {
            EA7RecordID = 2,
            NameForDisplay = "Mrs. Claire Louise Williams",
            DateChanged = new DateTime(2014, 5, 2, 9, 3, 2, 293),
            Bio = new Bio()
            {
                FirstName = "Claire",
                ImportID = "WGL123456-2",
                LastName = "Williams",
                OnlineUserID = "clairewi",
                RecordType = 8,
                UserDefinedID = "IND0002",
                Deceased = true
            },
        };

        /// <summary>
        /// There are five entries, students first and then faculty. Each element is a new instance
        /// built on this read.
        /// </summary>
        public static PersonList PersonList => new PersonList
        {
            Items = new List<Person> {Student1, Student2, Student3, Faculty1, Faculty2}
        };

    }
}
