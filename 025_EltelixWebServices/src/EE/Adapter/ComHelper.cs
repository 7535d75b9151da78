/*
 * Creates the COM components this adapter uses and releases them again. Callers pick a component
 * by a ProgId enum value, and GetProgId turns that value into the registered ProgID string.
 * CreateInSameApartment asks the session context to build the object in its own apartment, then
 * casts the object to the interface type the caller requests.
 */
using Eltelix.PIA.FE7.AFNInterfaces;
using System.Runtime.InteropServices;

namespace Eltelix.WebServices.EE.Adapter
{
    internal class ComHelper
    {
        public enum ProgId
        {
            CCodeTablesServer,
            CQueryServer,
            CSqlStmt,
            CdbTextStreams,
            CEAClassAttendance,
            CEAClassAttendances,
            CEADayAttendance,
            CEADayAttendances,
            CEAGrade,
            CEAGrades,
            CEAStudentCourse,
            CEAStudentCourses,
            cEAStudentGradebookGrade,
            cEAStudentGradebookGrades
        }

        /// <summary>
        /// The session context must also implement IBBCOMRoomate, or the first cast throws
        /// InvalidCastException. The final cast also throws if the created object does not
        /// implement T.
        /// </summary>
        internal static T CreateInSameApartment<T>(IBBSessionContext sessionContext, ComHelper.ProgId progId)
        {
            IBBCOMRoomate roommate = (IBBCOMRoomate)sessionContext;
            object obj = roommate.CreateObjectInSameApartment(ComHelper.GetProgId(progId));
            return (T)obj;
        }

        /// <summary>
        /// Returns the reference count left after Marshal.ReleaseComObject. When obj is null or is
        /// not a COM object it returns -1, so callers can pass any field without checking it first.
        /// </summary>
        internal static int ReleaseComObject(object obj)
        {
            if (obj != null && Marshal.IsComObject(obj))
            {
                return Marshal.ReleaseComObject(obj);
            }
            return -1;
        }

        /// <summary>
        /// Each enum value maps to one ProgID string. A value outside the switch yields null, and
        /// that null is what CreateObjectInSameApartment then receives, so every new enum member
        /// needs a case here.
        /// </summary>
        private static string GetProgId(ComHelper.ProgId progId)
        {
            switch (progId)
            {
                case ComHelper.ProgId.CCodeTablesServer:
                    return "afnlibb7.ccodetablesserver";
                case ComHelper.ProgId.CQueryServer:
                    return "afnquex7.cqueryserver";
                case ComHelper.ProgId.CSqlStmt:
                    return "afnquex7.csqlstmt";
                case ComHelper.ProgId.CdbTextStreams:
                    return "afnapi7.cdbtextstreams";
                case ComHelper.ProgId.CEAClassAttendance:
                    return "eaattendancedata7.ceaclassattendance";
                case ComHelper.ProgId.CEAClassAttendances:
                    return "eaattendancedata7.ceaclassattendances";
                case ComHelper.ProgId.CEADayAttendance:
                    return "eaattendancedata7.ceadayattendance";
                case ComHelper.ProgId.CEADayAttendances:
                    return "eaattendancedata7.ceadayattendances";
                case ComHelper.ProgId.CEAGrade:
                    return "eagradesdata7.ceagrade";
                case ComHelper.ProgId.CEAGrades:
                    return "eagradesdata7.ceagrades";
                case ComHelper.ProgId.CEAStudentCourse:
                    return "ea7scheddata.ceastudentcourse";
                case ComHelper.ProgId.CEAStudentCourses:
                    return "ea7scheddata.ceastudentcourses";
                case ComHelper.ProgId.cEAStudentGradebookGrade:
                    return "eagradebookdata7.ceastudgradebookgrade";
                case ComHelper.ProgId.cEAStudentGradebookGrades:
                    return "eagradebookdata7.ceastudgradebookgrades";
            }
            return null;
        }
    }
}
