/*
 * Declares an internal enum of eleven filter kinds; none has an explicit value, so the members
 * number from zero in the order listed.
 */
namespace Eltelix.WebServices.EE.Adapter {
    using Eltelix.WebServices.Adapter.EE.Antlr;

    enum FilterTypes
    {
        AddressDate, AddressType, ContactType, CourseChanged, IncludeBio, RecordChanged, RelationType, RosterChanged, OnCampusOnly, Page, PageSize
    }
}
