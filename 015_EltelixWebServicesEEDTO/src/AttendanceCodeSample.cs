/*
 * Provides fixed sample AttendanceCode values and a list of them, built fresh on each property
 * read. Codes 1 to 3 share CodeType 1 with the type text "Absence" and allow daily entry. Codes 4
 * and 5 share CodeType 2, "Tardy", and do not. AttendanceCodeList gathers all five, in order from
 * Code1 to Code5.
 */
using System.Collections.Generic;

namespace Eltelix.WebServices.EE.DTO
{
    public class AttendanceCodeSample
    {
        /// <summary>
        /// Each read creates a new AttendanceCode, so callers can change the result without
        /// affecting later reads.
        /// </summary>
        public static AttendanceCode Code1
        {
            get
            {
                AttendanceCode asc = new AttendanceCode();

                asc.AllowDailyEntry = true;
                asc.CodeType = 1;
                asc.CodeTypeDesc = "Absence";
                asc.Description = "Excused absence";
                // The EA7AttendanceCodeID values do not follow the property order: 13, 12, 18, 5
                // and 4 for Code1 to Code5.
                asc.EA7AttendanceCodeID = 13;
                asc.ShortDescription = "ABS-X";

                return asc;
            }
        }

        public static AttendanceCode Code2
        {
            get
            {
                AttendanceCode asc = new AttendanceCode();

                asc.AllowDailyEntry = true;
                asc.CodeType = 1;
                asc.CodeTypeDesc = "Absence";
                asc.Description = "Unexcused absence";
                asc.EA7AttendanceCodeID = 12;
                asc.ShortDescription = "ABS-U";

                return asc;
            }
        }

        public static AttendanceCode Code3
        {
            get
            {
                AttendanceCode asc = new AttendanceCode();

                asc.AllowDailyEntry = true;
                asc.CodeType = 1;
                asc.CodeTypeDesc = "Absence";
                asc.Description = "Field trip";
                asc.EA7AttendanceCodeID = 18;
                asc.ShortDescription = "FLD";

                return asc;
            }
        }

        public static AttendanceCode Code4
        {
            get
            {
                AttendanceCode asc = new AttendanceCode();

                // The two Tardy samples are the only ones that set AllowDailyEntry to false.
                asc.AllowDailyEntry = false;
                asc.CodeType = 2;
                asc.CodeTypeDesc = "Tardy";
                asc.Description = "Excused tardy";
                asc.EA7AttendanceCodeID = 5;
                asc.ShortDescription = "LT-X";

                return asc;
            }
        }

        public static AttendanceCode Code5
        {
            get
            {
                AttendanceCode asc = new AttendanceCode();

                asc.AllowDailyEntry = false;
                asc.CodeType = 2;
                asc.CodeTypeDesc = "Tardy";
                asc.Description = "Unexcused tardy";
                asc.EA7AttendanceCodeID = 4;
                asc.ShortDescription = "LT-U";

                return asc;
            }
        }

        /// <summary>
        /// Each read builds a new list of five new code objects, since every CodeN getter
        /// constructs its own instance. Items is set through the object initializer, after the
        /// AttendanceCodeList constructor has run.
        /// </summary>
        public static AttendanceCodeList AttendanceCodeList
        {
            get
            {
                return new AttendanceCodeList()
                {
                    Items =
                    new List<AttendanceCode>()
                    {
                        Code1,
                        Code2,
                        Code3,
                        Code4,
                        Code5
                    }
                };
            }
        }
    }
}
