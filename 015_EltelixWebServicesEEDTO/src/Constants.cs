namespace Eltelix.WebServices.EE.DTO
{
    /// <summary>
    /// Names the DTOs share: the contract namespace, the JSON member names and the route names their links use.
    /// </summary>
    public static class Constants
    {
        public const string NAMESPACE = "http://eltelix.com/";

        public static class DTO
        {
            public const string ACCOUNTS = "accounts";
            public const string LINKS = "links";
            public const string MESSAGE = "message";
        }

        public static class ROUTE_NAMES
        {
            public const string GET_STATIC_TABLE_ENTRIES = "GetStaticTableEntries";
            public const string GET_TABLE_ENTRIES_BY_NAME = "GetTableEntriesByName";
        }
    }

    /// <summary>
    /// The contract namespace of the EE-only DTOs.
    /// </summary>
    public static class ConstantsEE
    {
        public const string NS = "http://eltelix.com/";
    }
}
