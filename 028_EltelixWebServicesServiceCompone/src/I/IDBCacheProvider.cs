using System;

namespace Eltelix.WebServices.ServiceComponents.I
{
    /// <summary>
    /// Database-backed cache where entries carry an expiry in seconds and expired rows are only
    /// purged when RemoveExpiredItems is called.
    /// </summary>
    public interface IDBCacheProvider<T>
    {
        /// <summary>
        /// Adds or updates an item.
        /// </summary>
        /// <param name="key">The key to locate the item in the cache.</param>
        /// <param name="item">The item being handled by the cache.</param>
        /// <param name="expirySeconds">The amount of time until the item expires.</param>
        /// <param name="sqlProvider">The sql provider that enables us to use the same connection for multiple actions.</param>
        /// <param name="vendorId">Used to identify the relationship of the key to the vendor Id.</param>
        void AddUpdate(string key, T item, int expirySeconds, Func<IApplicationProvider> sqlProvider, string vendorId = "");

        /// <summary>
        /// Retrieves an item from the cache, based off of the key.
        /// </summary>
        /// <param name="key">The identifier used to locate the item.</param>
        /// <param name="sqlProvider">The sql provider that enables us to use the same connection for multiple actions.</param>
        T GetItem(string key, Func<IApplicationProvider> sqlProvider);

        /// <summary>
        /// Removes an item from the cache, based on the key.
        /// </summary>
        /// <param name="key">The identifier used to locate the item.</param>
        /// <param name="sqlProvider">The sql provider that enables us to use the same connection for multiple actions.</param>
        void RemoveItem(string key, Func<IApplicationProvider> sqlProvider);

        /// <summary>
        /// Removes all the items that have expired in the database.
        /// </summary>
        /// <param name="sqlProvider">The sql provider that enables us to use the same connection for multiple actions.</param>
        void RemoveExpiredItems(Func<IApplicationProvider> sqlProvider);
    }
}
