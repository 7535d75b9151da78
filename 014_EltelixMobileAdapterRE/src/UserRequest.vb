' Authenticates the user behind a request and gathers details about them. AuthenticateUser
' optionally compares a system key stored in the database with the key in the credentials. It then
' registers the user against the database once per context and logs the login. GetUserDetails
' resolves the user's name and record ID from USERS through GetAdditionalUserInformation. It then
' reads the first and last name from RECORDS and counts the actions returned by a separate
' ActionRequest.
Imports Eltelix.Mobile.Adapter.Common
Imports Eltelix.Mobile.Common

Imports System.DirectoryServices.AccountManagement

Imports Eltelix.Mobile.DTO


Friend NotInheritable Class UserRequest
    Inherits RequestBase

    Public Sub New(credentials As Mobile.DTO.UserCredentials)
        MyBase.New(credentials)
    End Sub

    Public Sub AuthenticateUser()
        If REContext Is Nothing Then
            Throw New ApiInitializationException()
        Else

            Dim oConfiguration As String = System.Configuration.ConfigurationManager.AppSettings.Item("ValidateKey")
            ' The key check is skipped only when ValidateKey equals False in any letter case; a
            ' missing, empty or other value runs it.
            If String.IsNullOrEmpty(oConfiguration) _
                    OrElse oConfiguration.Equals("False", StringComparison.InvariantCultureIgnoreCase) = False Then
                ' Only run this check if the config setting is not present or is a value other than "False".

                ' Check TXTBLOCK
                Dim sKey As String = String.Empty
                Using conn = REContext.GetDatabaseConnection()
                    Using cmd = conn.CreateCommand()
                        cmd.CommandType = CommandType.Text
                        cmd.CommandText = "select TXTBLOCK.TXT" _
                            & " from TXTBLOCK" _
                            & " inner join TXTSTREAM on TXTSTREAM.ID = TXTBLOCK.TXTSTREAMID" _
                            & " where TXTSTREAM.NAME = 'Eltelix\System\MobileWSE' "
                        ' ExecuteScalar returns the first column of the first row, so if several
                        ' text blocks match, only one is read.
                        Dim sTextblockText As String = ConvertDatabaseValue(Of String)(cmd.ExecuteScalar())
                        If Not String.IsNullOrEmpty(sTextblockText) Then
                            Try
                                Dim oXmlDoc As New System.Xml.XmlDocument
                                oXmlDoc.LoadXml(sTextblockText)
                                ' Any XML parse failure or absent Key element is swallowed and
                                ' leaves sKey empty, so it ends in the invalid-key exception
                                ' below.
                                sKey = oXmlDoc.GetElementsByTagName("Key").Item(0).InnerText
                            Catch ex As Exception
                            End Try
                        End If
                    End Using
                End Using

                ' Fails when no key was found or when it differs from the credentials' key,
                ' ignoring case.
                If String.IsNullOrEmpty(sKey) _
                    OrElse sKey.Equals(_credentials.Key, StringComparison.InvariantCultureIgnoreCase) = False Then
                    Throw New InvalidCredentialsException("Invalid system key.  Please contact your administrator to sync the database in Web Services.")
                End If

            End If

            'We know that the user is ok and is allowed to
            'use the RE client. Now we must check if the
            'user is in the database. If not, we need to add it.
            If Not REContext.UserCheckedAgainstDatabase Then
                ' Runs only while the context has not yet checked the user: the startup object is
                ' initialised on the session, used to set the user ID, then released.
                Dim rebusinessUser As New CBBStandardAppStartClass
                rebusinessUser.InitForStartup(REContext.SessionContext)
                REContext.SetUserID(rebusinessUser)

                ComHelper.ReleaseComObject(rebusinessUser)
                rebusinessUser = Nothing
            End If

            REContext.LogEvent(300, "Login successful.")

        End If
    End Sub

    Public Function GetUserDetails() As Eltelix.Mobile.DTO.User
        Dim user As New Eltelix.Mobile.DTO.User
        Dim ConstitId As Integer
        If REContext IsNot Nothing Then

            ' UserName starts as the login name and is overwritten by USERS.NAME when
            ' GetAdditionalUserInformation finds a row.
            user.UserName = _credentials.User
            GetAdditionalUserInformation(user.UserName, ConstitId)
            ' ConstitId stays 0 when no USERS row exists or its CONSTITUENTID is null, and then
            ' only UserName is filled in.
            If ConstitId > 0 Then

                Using conn = REContext.GetDatabaseConnection()

                    'Get the user's name
                    Using cmd = conn.CreateCommand()
                        cmd.CommandType = CommandType.Text
                        cmd.CommandText = "select FIRST_NAME,LAST_NAME from dbo.RECORDS where ID = @RECORDID"
                        cmd.Parameters.AddWithValue("@RECORDID", ConstitId)

                        Using reader = cmd.ExecuteReader()
                            If reader.Read Then
                                user.FirstName = ConvertDatabaseValue(Of String)(reader.GetValue(0))
                                user.LastName = ConvertDatabaseValue(Of String)(reader.GetValue(1))
                            End If
                            reader.Close()
                        End Using

                    End Using

                    conn.Close()

                End Using

                ' The ActionRequest is built from the same credentials and disposed here, so it
                ' uses its own context; AlertCount is the number of actions it returns.
                Using ActionRequest As New ActionRequest(_credentials)
                    user.AlertCount = New Nullable(Of Integer)(ActionRequest.GetNearbyConstituentActions(ConstitId, False, False, 0).Count)
                End Using

            End If

        End If

        Return user
    End Function

    Friend Sub GetAdditionalUserInformation(ByRef userName As String, ByRef recordId As Integer)

        'Use sql because the BBLASTUSERID returns 1 for Web Services
        If REContext IsNot Nothing Then
            Using conn = REContext.GetDatabaseConnection()

                'Get the user's name
                Using cmd = conn.CreateCommand()
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = "select NAME,CONSTITUENTID from dbo.USERS where USER_ID = @USERID"
                    ' The user is looked up by the context's UserId.
                    cmd.Parameters.AddWithValue("@USERID", REContext.UserId)

                    Using reader = cmd.ExecuteReader()
                        ' If no row matches, both ByRef arguments keep their incoming values;
                        ' recordId also keeps its value when CONSTITUENTID is null.
                        If reader.Read Then
                            userName = ConvertDatabaseValue(Of String)(reader.GetValue(0))
                            Dim c = ConvertDatabaseValue(Of Integer?)(reader.GetValue(1))
                            If c.HasValue Then
                                recordId = c.Value
                            End If
                        End If
                    End Using
                End Using
            End Using
        End If
    End Sub

End Class
