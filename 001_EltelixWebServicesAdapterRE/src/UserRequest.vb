Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Xml
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.WebServices.Adapter.Common

Friend NotInheritable Class UserRequest
   Inherits RequestBase
   ''' <summary>
   ''' This returns each user once, ordered by name, who added at least one query that is not
   ''' hidden.
   ''' </summary>
   Private Const UsersWhoCreatedQueriesSql As String = "select USERS.USER_ID, USERS.NAME from USERS join QUERIES2 on QUERIES2.ADDEDBYID = USERS.USER_ID " & _
      "where (DELETED = 0) and (QUERIES2.HIDDEN = 0)" & _
      "group by USERS.USER_ID, USERS.NAME order by USERS.NAME "

   Public Sub New(credentials As ContextCredentials)
      MyBase.New(credentials)
   End Sub

   ''' <summary>
   ''' Check authentication for the user.
   ''' </summary>
   ''' <remarks>The user must be a eltelix.security user inside the standard user
   ''' framework.  The user must have a key that matches the stuff stored in the 
   ''' Eltelix.WebServices string for authentication.</remarks>
   Public Sub AuthenticateUser()
      If REContext Is Nothing Then
         Throw New ApiInitializationException()
      End If

      'We want to validate the system key as well.
      Dim validateKey As String = System.Configuration.ConfigurationManager.AppSettings("ValidateKey")

      'If the ValidateKey app setting is blank or undefined, then just assume that it should be
      'validated.  Otherwise, determine if it should be.
      If String.IsNullOrEmpty(validateKey) OrElse validateKey.Equals("False", StringComparison.InvariantCultureIgnoreCase) = False Then
         ' Only a ValidateKey setting of "False", in any case, skips this check. A blank,
         ' missing or any other value enforces it.
         Dim key As String = String.Empty

         'Get the database key.
         Using sqlConn As SqlConnection = REContext.GetDatabaseConnection()
            Using sqlCmd As SqlCommand = sqlConn.CreateCommand()
               sqlCmd.CommandType = CommandType.Text

               If _credentials.CallerContext.Application = Application.REMobile Then
                  ' REMobile keeps its key in its own stream. The first Key element found is
                  ' used.
                  sqlCmd.CommandText = "select TXTBLOCK.TXT from TXTBLOCK inner join TXTSTREAM on TXTSTREAM.ID = TXTBLOCK.TXTSTREAMID where TXTSTREAM.NAME = 'Eltelix\System\MobileWSE' "
                  Dim txtBlock As String = ConvertDatabaseValue(Of String)(sqlCmd.ExecuteScalar())

                  If Not String.IsNullOrEmpty(txtBlock) Then
                     Try
                        Dim xmlDocument As XmlDocument = New XmlDocument()
                        xmlDocument.LoadXml(txtBlock)
                        ' Unparsable XML or a missing Key element leaves key empty, which is
                        ' rejected below.
                        key = xmlDocument.GetElementsByTagName("Key").Item(0).InnerText
                     Catch ex As Exception

                     End Try
                  End If
               Else
                  sqlCmd.CommandText = "select TXTBLOCK.TXT from dbo.TXTBLOCK inner join dbo.TXTSTREAM on TXTSTREAM.ID = TXTBLOCK.TXTSTREAMID where TXTSTREAM.NAME = 'Eltelix.WebServices.Settings'"
                  Dim txtBlock As String = ConvertDatabaseValue(Of String)(sqlCmd.ExecuteScalar())

                  If Not String.IsNullOrEmpty(txtBlock) Then
                     Try
                        Dim xmlDocument As XmlDocument = New XmlDocument()
                        xmlDocument.LoadXml(txtBlock)
                        ' The match is on the caller's application name, looking for a Key
                        ' element beneath that entry. It depends on the element names
                        ' WebServicesSettings serializes.
                        Dim keyNode As XmlNode = xmlDocument.SelectSingleNode("//Application[Name='" & _credentials.CallerContext.Application.ToString() & "']//Key")

                        If keyNode IsNot Nothing Then
                           key = keyNode.InnerText
                        End If
                     Catch ex As Exception

                     End Try
                  End If
               End If
            End Using
         End Using

         ' The comparison ignores case. An empty stored key always fails, whatever the caller
         ' sends.
         If String.IsNullOrEmpty(key) OrElse key.Equals(_credentials.UserCredentials.Key, StringComparison.InvariantCultureIgnoreCase) = False Then
            Throw New InvalidCredentialsException("Invalid system key.  Please contact your administrator to sync the database in Web Services.")
         End If
      End If

      ' The user ID is resolved once per context, through a standard app start object that is
      ' released as soon as SetUserID has read it.
      If REContext.UserCheckedAgainstDatabase = False Then
         Dim standardAppStart As PIA.RE7.RELibA.CBBStandardAppStartClass = New PIA.RE7.RELibA.CBBStandardAppStartClass()
         standardAppStart.InitForStartup(REContext.SessionContext)
         REContext.SetUserID(standardAppStart)
         ComHelper.ReleaseComObject(standardAppStart)
         standardAppStart = Nothing
      End If
   End Sub

   ''' <summary>
   ''' Get the userName and recordId (constituency) for the user
   ''' </summary>
   ''' <returns>User object containing the userName</returns>
   ''' <remarks>The user's recordId will not be retrieved and is undefined
   ''' if the user is not associated with a constituent.</remarks>
   Public Function GetUserDetails() As Eltelix.WebServices.DTO.User
      Dim result As New Eltelix.WebServices.DTO.User()
      ' userId stays 0 when the user has no linked constituent, so the name and alert count
      ' below are skipped and keep their defaults.
      Dim userId As Int32

      If REContext IsNot Nothing Then
         result.UserName = _credentials.UserCredentials.[User]

         ' UserName is replaced by USERS.NAME when a row exists; otherwise the credential's
         ' user name remains.
         GetAdditionalUserInformation(result.UserName, userId)

         If userId > 0 Then
            Using sqlConn As SqlConnection = REContext.GetDatabaseConnection()
               Using sqlCmd As SqlCommand = sqlConn.CreateCommand()
                  sqlCmd.CommandType = CommandType.Text
                  sqlCmd.CommandText = "select FIRST_NAME,LAST_NAME from dbo.RECORDS where ID = @RECORDID"
                  sqlCmd.Parameters.AddWithValue("@RECORDID", userId)

                  Using sqlReader As SqlDataReader = sqlCmd.ExecuteReader()
                     If sqlReader.Read() Then
                        result.FirstName = ConvertDatabaseValue(Of String)(sqlReader.GetValue(0))
                        result.LastName = ConvertDatabaseValue(Of String)(sqlReader.GetValue(1))
                     End If

                     sqlReader.Close()
                  End Using

               End Using
               sqlConn.Close()
            End Using

            Using action As New ActionRequest(_credentials)
               result.AlertCount = action.GetNearbyConstituentActions(userId, False, False, 0).Count
            End Using
         End If
      End If

      Return result
   End Function

   ''' <summary>
   ''' Get additional information about the user.
   ''' </summary>
   ''' <param name="userName">name of the user (returns user's login name)</param>
   ''' <param name="recordId">recordId for the constituent logged in as this user. (-1 if not
   ''' associated with a constituent)</param>
   Friend Sub GetAdditionalUserInformation(ByRef userName As String, ByRef recordId As Integer)
      If REContext IsNot Nothing Then
         Using sqlConn As SqlConnection = REContext.GetDatabaseConnection()
            Using sqlCmd As SqlCommand = sqlConn.CreateCommand()
               sqlCmd.CommandType = CommandType.Text
               sqlCmd.CommandText = "select NAME,CONSTITUENTID from dbo.USERS where USER_ID = @USERID"
               sqlCmd.Parameters.AddWithValue("@USERID", REContext.UserId)

               Using sqlReader As SqlDataReader = sqlCmd.ExecuteReader()
                  If sqlReader.Read() Then
                     userName = ConvertDatabaseValue(Of String)(sqlReader.GetValue(0))
                     ' A null CONSTITUENTID leaves recordId at the caller's value.
                     Dim tempId As Integer? = ConvertDatabaseValue(Of Integer?)(sqlReader.GetValue(1))
                     If tempId.HasValue Then
                        recordId = tempId.Value
                     End If
                  End If
               End Using
            End Using
         End Using
      End If
   End Sub

   ''' <summary>
   ''' Get the list of users who created queries on the system
   ''' </summary>
   ''' <returns></returns>
   Public Function GetUsersWhoCreatedQueries() As List(Of Eltelix.WebServices.DTO.User)
      Dim result As New List(Of Eltelix.WebServices.DTO.User)()
      ' Without CanViewQueries the result is an empty list rather than an error.
      If REContext IsNot Nothing AndAlso REContext.Security.CanViewQueries Then
         Using sqlConn As SqlConnection = REContext.GetDatabaseConnection()
            Using sqlCmd As SqlCommand = sqlConn.CreateCommand()
               sqlCmd.CommandType = CommandType.Text
               sqlCmd.CommandText = UsersWhoCreatedQueriesSql

               PopulateListFromSql(sqlConn, sqlCmd, result, 500, _
                                   Function(reader As SqlDataReader) _
                                      New Eltelix.WebServices.DTO.User() With {.UserID = ConvertDatabaseValue(Of Integer?)(reader.GetValue(0)).Value, .UserName = ConvertDatabaseValue(Of String)(reader.GetValue(1))})
            End Using
         End Using
      End If
      Return result
   End Function

End Class
