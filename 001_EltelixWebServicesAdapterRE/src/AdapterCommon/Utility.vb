Imports System.Globalization
Imports Eltelix.WebServices.Common

Namespace Global.Eltelix.WebServices.Adapter.Common

  ''' <summary>
  ''' Shared helpers of the web-services adapters.
  ''' </summary>
  Public Module Utility

    ''' <summary>
    ''' Converts a value read from the database (or a host object field) into T. Nothing and DBNull
    ''' give the default of T, except for BBBoolean and BBDate, which are always built so that
    ''' callers can read their Value/Exists.
    ''' </summary>
    Public Function ConvertDatabaseValue(Of T)(ByVal value As Object) As T
      Dim targetType As Type = GetType(T)

      If targetType Is GetType(BBBoolean) Then Return CType(CObj(New BBBoolean(value)), T)
      If targetType Is GetType(BBDate) Then Return CType(CObj(New BBDate(value)), T)

      If value Is Nothing OrElse value Is DBNull.Value Then Return Nothing
      If TypeOf value Is T Then Return DirectCast(value, T)

      If targetType Is GetType(String) AndAlso Not TypeOf value Is IConvertible Then Return CType(CObj(value.ToString()), T)
      targetType = If(Nullable.GetUnderlyingType(targetType), targetType)
      If targetType.IsEnum Then Return CType([Enum].ToObject(targetType, Convert.ToInt64(value, CultureInfo.InvariantCulture)), T)
      Return CType(Convert.ChangeType(value, targetType, CultureInfo.InvariantCulture), T)
    End Function

  End Module

End Namespace
