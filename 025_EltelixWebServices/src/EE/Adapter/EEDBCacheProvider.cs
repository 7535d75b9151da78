/*
 * Stores values of type T in the dbo.WebServicesCache SQL table as XML, with a UTC expiry on each
 * row. Each method opens its own application provider from the supplied factory and disposes it
 * when done. Rows are keyed by the type name of T plus the caller's key, so different types that
 * share a key do not collide. Reads ignore expired rows, but only RemoveExpiredItems actually
 * deletes them.
 */
using Eltelix.WebServices.CommonComponents;
using Eltelix.WebServices.Common.Utility;
using Eltelix.WebServices.ServiceComponents.I;
using System;
using System.Data.SqlClient;

namespace Eltelix.WebServices.EE.Adapter
{
    internal class EEDBCacheProvider<T> : IDBCacheProvider<T>
    {
        public void AddUpdate(string key, T item, int expirySeconds, Func<IApplicationProvider> sqlProvider, string vendorId = "")
        {
            using (IApplicationProvider applicationProvider = sqlProvider.Invoke())
            {
                if (applicationProvider.Connection != null)
                {
                    using (SqlCommand comm = applicationProvider.Connection.CreateCommand())
                    {
                        // Deleting first makes AddUpdate replace an earlier row for the key
                        // instead of adding a second one, which GetItem's top 1 query relies on.
                        comm.CommandText = "delete from dbo.WebServicesCache where [CacheKey] = @KEY;";
                        comm.Parameters.Add(new SqlParameter("@KEY", System.Data.SqlDbType.VarChar) { Value = GetCacheKey(key) });
                        comm.ExecuteNonQuery();
                    }
                    
                    using (SqlCommand comm = applicationProvider.Connection.CreateCommand())
                    {
                        comm.CommandText = "insert into dbo.WebServicesCache([CacheKey], [Data], [UTCExpiration], [App], [VendorId]) values (@KEY, @DATA, @EXP, @APP, @VID);";
                        comm.Parameters.Add(new SqlParameter("@KEY", System.Data.SqlDbType.VarChar) { Value = GetCacheKey(key) });
                        comm.Parameters.Add(new SqlParameter("@DATA", System.Data.SqlDbType.VarChar) { Value = XmlSerializer.Serialize<T>(item) });
                        // The expiry is absolute. With expirySeconds 300 the row stops being
                        // returned five minutes after this call; zero or a negative value stores a
                        // time at or before now, so GetItem never returns the item.
                        comm.Parameters.Add(new SqlParameter("@EXP", System.Data.SqlDbType.DateTime) { Value = DateTime.UtcNow.AddSeconds(expirySeconds) });
                        // A null App is stored as -1 because the column is filled as an int.
                        comm.Parameters.Add(new SqlParameter("@APP", System.Data.SqlDbType.Int) { Value = applicationProvider.App == null ? -1 : (int)applicationProvider.App });
                        // Blank or whitespace vendor ids are stored as SQL NULL rather than as an
                        // empty string.
                        comm.Parameters.Add(new SqlParameter("@VID", System.Data.SqlDbType.VarChar) { Value = string.IsNullOrWhiteSpace(vendorId) ? (object)DBNull.Value : vendorId });

                        comm.ExecuteNonQuery();
                    }
                }
            }
        }

        /// <summary>
        /// Returns default(T) when no unexpired row matches the key.
        /// </summary>
        public T GetItem(string key, Func<IApplicationProvider> sqlProvider)
        {
            T entity = default(T);

            using (IApplicationProvider applicationProvider = sqlProvider.Invoke())
            {
                if (applicationProvider != null)
                {
                    using (SqlCommand comm = applicationProvider.Connection.CreateCommand())
                    {
                        comm.CommandText = "select top 1 [Data] from dbo.WebServicesCache where CacheKey = @KEY and UtcExpiration > @NOW;";
                        comm.Parameters.Add(new SqlParameter("@KEY", System.Data.SqlDbType.VarChar) { Value = GetCacheKey(key) });
                        comm.Parameters.Add(new SqlParameter("@NOW", System.Data.SqlDbType.DateTime) { Value = DateTime.UtcNow });

                        // ExecuteScalar yields null when no unexpired row exists. Any exception
                        // from the query or from deserializing is caught and the result stays
                        // default(T), so callers cannot tell a miss from a failure.
                        try
                        {
                            string xmlData = (string)comm.ExecuteScalar();
                            entity = XmlSerializer.Deserialize<T>(xmlData);
                        }
                        catch (Exception)
                        {
                        }
                    }
                }
            }

            return entity;
        }

        public void RemoveItem(string key, Func<IApplicationProvider> sqlProvider)
        {
            using (IApplicationProvider applicationProvider = sqlProvider.Invoke())
            {
                if (applicationProvider.Connection != null)
                {
                    using (SqlCommand comm = applicationProvider.Connection.CreateCommand())
                    {
                        comm.CommandText = "delete from dbo.WebServicesCache where CacheKey = @KEY;";
                        comm.Parameters.Add(new SqlParameter("@KEY", System.Data.SqlDbType.VarChar) { Value = GetCacheKey(key) });
                        comm.ExecuteNonQuery();
                    }
                }
            }
        }

        public void RemoveExpiredItems(Func<IApplicationProvider> sqlProvider)
        {
            using (IApplicationProvider applicationProvider = sqlProvider.Invoke())
            {
                if (applicationProvider.Connection != null)
                {
                    using (SqlCommand comm = applicationProvider.Connection.CreateCommand())
                    {
                        comm.CommandText = "delete from dbo.WebServicesCache where [UtcExpiration] < @NOW;";
                        comm.Parameters.Add(new SqlParameter("@NOW", System.Data.SqlDbType.DateTime) { Value = DateTime.UtcNow });
                        comm.ExecuteNonQuery();
                    }
                }
            }
        }

        /// <summary>
        /// For example, a T named StudentInfo and key 42 give StudentInfo_42. Generic types
        /// contribute their short Name, such as List`1.
        /// </summary>
        private static string GetCacheKey(string key)
        {
            return typeof(T).Name + "_" + key;
        }
    }
}
