/*
 * Builds fixed example payloads for posting attendance-taken records: a request list of three
 * records and the matching response list. Each getter builds new objects on every call, so callers
 * may change the result freely. The two lists pair up by position. A saved record comes back with
 * an id, and a failed one comes back with a message and no id.
 */
using System;
using System.Collections.Generic;

namespace Eltelix.WebServices.EE.DTO
{
    public class AttendanceTakenSample
    {
        public static AttendanceTakenList AttendanceTakenPostRequestList
        {
            get
            {

                AttendanceTaken AttendanceTaken1 = new AttendanceTaken
                {
                    AttendanceDate = new DateTime(2012, 8, 5),
                    EA7ClassTermMeetingID = 25434
                };
                

                // Left without a meeting id; the response pairs it with the "ea7_class_meeting_id
                // is required." message.
                AttendanceTaken AttendanceTaken2 = new AttendanceTaken
                {
                    AttendanceDate = new DateTime(2012, 8, 6)

                };
                

                AttendanceTaken AttendanceTaken3 = new AttendanceTaken
                {
                    AttendanceDate = new DateTime(2010, 8, 7),
                    EA7ClassTermMeetingID = 25438

                };
               

                AttendanceTakenList AttendanceList = new AttendanceTakenList
                {
                    Items = new List<AttendanceTaken>
                    {
                        AttendanceTaken1,
                        AttendanceTaken2,
                        AttendanceTaken3
                    }
                };

                return AttendanceList;
            }
        }

        public static AttendanceTakenList AttendanceTakenPostReponseList
        {
            get
            {

                // Saved record: the request's date and meeting id come back together with the new
                // id.
                AttendanceTaken AttendanceTaken1 = new AttendanceTaken
                {
                    EA7AttendanceTakenID = 1654,
                    AttendanceDate = new DateTime(2012, 8, 5),
                    EA7ClassTermMeetingID = 25434
                };


                AttendanceTaken AttendanceTaken2 = new AttendanceTaken
                {
                    AttendanceDate = new DateTime(2012, 8, 6),
                    Message = "ea7_class_meeting_id is required."
                };
                             

                // Carries a meeting id but still fails, showing a per-item date check reported
                // through Message while the id stays unset.
                AttendanceTaken AttendanceTaken3 = new AttendanceTaken
                {
                    AttendanceDate = new DateTime(2010, 8, 7),
                    EA7ClassTermMeetingID = 25438,
                    Message = "Attendance date is not in session."
                };


                AttendanceTakenList AttendanceList = new AttendanceTakenList
                {
                    Items = new List<AttendanceTaken>
                    {
                        AttendanceTaken1,
                        AttendanceTaken2,
                        AttendanceTaken3
                    }
                };

                return AttendanceList;
            }
        }
     }
}
