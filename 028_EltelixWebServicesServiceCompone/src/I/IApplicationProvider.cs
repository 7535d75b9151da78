/*
 * Disposable pairing of an optional Application value with a SqlConnection.
 */
using System;
using Eltelix.WebServices.CommonComponents;
using System.Data.SqlClient;

namespace Eltelix.WebServices.ServiceComponents.I
{
    public interface IApplicationProvider : IDisposable
    {
        Application? App { get; }
        SqlConnection Connection { get; }
    }
}
