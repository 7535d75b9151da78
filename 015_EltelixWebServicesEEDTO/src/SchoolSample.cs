/*
 * Builds example schools: an upper school with four grade levels, a middle school with two, and a
 * list holding both. Every getter makes new objects, so SchoolList gets fresh instances of the two
 * schools each time it is read. Grade levels are TableEntry items whose ID, Name and ShortName are
 * set by hand.
 */
using System.Collections.Generic;

namespace Eltelix.WebServices.EE.DTO
{
    public class SchoolSample
    {
        public static School SchoolUpper
        {
            get
            {
                School School = new School
                {
                    SchoolID = 3,
                    Name = "Upper",
                    Description = "Upper School",
                };


                // GradeLevels starts null on a new School, so the list must be set before the Add
                // calls below.
                School.GradeLevels = new System.Collections.Generic.List<TableEntry>() { };
                School.GradeLevels.Add(new TableEntry
                {
                    ID = 35,
                    Name = "Ninth",
                    ShortName = "9"
                });
                School.GradeLevels.Add(new TableEntry
                {
                    ID = 36,
                    Name = "Tenth",
                    ShortName = "10"
                });
                School.GradeLevels.Add(new TableEntry
                {
                    ID = 37,
                    Name = "Eleventh",
                    ShortName = "11"
                });
                // Ids do not follow grade order: Ninth to Eleventh are 35 to 37 but Twelfth is 40,
                // so ordering comes from the list and not from ID.
                School.GradeLevels.Add(new TableEntry
                {
                    ID = 40,
                    Name = "Twelfth",
                    ShortName = "12"
                });

                return School;
            }
        }

        public static School SchoolMiddle
        {
            get
            {
                School School = new School
                {
                    SchoolID = 2,
                    Name = "Middle",
                    Description = "Middle School",
                };


                School.GradeLevels = new System.Collections.Generic.List<TableEntry>() { };
                School.GradeLevels.Add(new TableEntry
                {
                    ID = 38,
                    Name = "Seventh",
                    ShortName = "7"
                });
                // Eighth has ID 34, lower than Seventh's 38, the same point as in the upper
                // school.
                School.GradeLevels.Add(new TableEntry
                {
                    ID = 34,
                    Name = "Eighth",
                    ShortName = "8"
                });


                return School;
            }
        }

        

        public static SchoolList SchoolList
        {
            get
            {
                // Reading SchoolUpper and SchoolMiddle here runs their getters, so the list holds
                // new instances, with the upper school first.
                SchoolList SchoolList = new SchoolList
                {
                    Items = new List<School>
                    {
                        SchoolSample.SchoolUpper,
                        SchoolSample.SchoolMiddle
                    }
                };
                return SchoolList;
            }
        }
    }
}
