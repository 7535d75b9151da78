/*
 * Lets a type expose nullable EA7 student and record IDs with a display name.
 */
namespace Eltelix.WebServices.ServiceComponents.DTO
{
    public interface IStudentIDTranslator
    {
        int? EA7StudentID { get; set; }
        int? EA7RecordID { get; set; }
        string NameForDisplay { get; set; }
    }
}
