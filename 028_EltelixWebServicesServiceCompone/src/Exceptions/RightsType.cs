/*
 * Names kinds of rights; values start at View = 0 and rise by one, so Update is 4.
 */
namespace Eltelix.WebServices.ServiceComponents.Exceptions
{
    public enum RightsType
    {
        View = 0,
        Add,
        Edit,
        Delete,
        // Rights 001 checks as well.
        Update,
        Allocate,
        AddRights,
        EditRights,
        eAddConstituent
    }
}
