' Shared helpers for syncing constituent data with the LuminateRecord mapping: they format values
' for output, find or create RE7 code table entries, keep a "Luminate ID" alias on constituents,
' query the mapping tables and encrypt or decrypt strings. EnsureTableEntry is the main code table
' path. It looks a value up by one description form and then the other, creates the entry when
' neither matches, adds a default address layout for new countries, and always finishes with
' ReactivateInactiveTableEntry. IsTableEntry also reactivates an entry once it finds one. The SQL
' helpers run on the caller's connection, which must already be open.
Imports System.Data.SqlClient
Imports System.Globalization
Imports Eltelix.WebServices.Adapter.Common

Namespace LO
  Partial Public Module Common

    ''' <summary>
    ''' Null or empty input gives Nothing. For a DateTime T the string is parsed with the invariant
    ''' culture, and a value with no zone is taken as UTC, so "2020-03-05 14:00" becomes "2020-03-05
    ''' 14:00:00Z". An unparseable date also gives Nothing, and any other T returns the string
    ''' unchanged.
    ''' </summary>
    Public Function FormatLuminateValue(Of T)(value As String) As String
      If String.IsNullOrEmpty(value) Then
        Return Nothing
      ElseIf GetType(T) Is GetType(DateTime) Then
        Dim dt As DateTime

        If DateTime.TryParse(value, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal Or DateTimeStyles.AssumeUniversal, dt) Then
          Return dt.ToUniversalTime().ToString("u") ' returns in the form of yyyy-MM-dd HH:mm:ssZ
        Else
          Return Nothing
        End If
      Else
        Return value
      End If
    End Function

    ''' <summary>
    ''' Select Case on a Type matches only the exact type given as T, so a subtype falls through to
    ''' Case Else. Dates leave as yyyy-MM-dd with no time part, and booleans as lowercase "true" or
    ''' "false".
    ''' </summary>
    Public Function FormatDatabaseValue(Of T)(value As Object) As String
      Select Case GetType(T)
        Case GetType(DateTime)
          Return Utility.ConvertDatabaseValue(Of DateTime)(value).ToString("yyyy-MM-dd")
        Case GetType(BBDate)
          Dim bbDate As BBDate = Utility.ConvertDatabaseValue(Of BBDate)(value)

          ' A partial BB date cannot be written as a full yyyy-MM-dd value, so it is reported as
          ' Nothing, the same as a missing date.
          If bbDate.Exists AndAlso Not bbDate.IsPartial Then
            Return bbDate.Date.ToString("yyyy-MM-dd")
          Else
            Return Nothing
          End If
        Case GetType(Boolean)
          If Utility.ConvertDatabaseValue(Of Boolean)(value) Then
            Return "true"
          Else
            Return "false"
          End If
        Case GetType(BBBoolean)
          Dim bbBoolean As BBBoolean = Utility.ConvertDatabaseValue(Of BBBoolean)(value)

          ' A BBBoolean that does not exist gives Nothing rather than "false", so an absent value
          ' stays distinct from a false one.
          If bbBoolean.Exists Then
            If bbBoolean.Value Then
              Return "true"
            Else
              Return "false"
            End If
          Else
            Return Nothing
          End If
        Case Else
          ' For any other T, Nothing from the conversion maps to Nothing; otherwise the converted
          ' value's ToString is returned.
          If Utility.ConvertDatabaseValue(Of T)(value) Is Nothing Then
            Return Nothing
          Else
            Return Utility.ConvertDatabaseValue(Of T)(value).ToString()
          End If
      End Select
    End Function

    ''' <summary>
    ''' Init must come before the load by table entry ID, and CloseDown must come only after Save
    ''' has written the layout.
    ''' </summary>
    Public Sub AddCountryAddressBlock(SessionContext As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, ByVal tableEntryID As Integer)
      ' the following code deals with adding address blocks to new countries automatically prior to the ability for users to manually add them through UI
      Dim CountryEntry As New PIA.RE7.RELibB.CCountryClass
      CountryEntry.Init(SessionContext)
      CountryEntry.LoadByCountryCodeID(tableEntryID)
      CreateCountryLabels(CountryEntry, tableEntryID)
      CountryEntry.Save()
      CountryEntry.CloseDown()
    End Sub

    Private Sub CreateCountryLabels(ByRef countryEntry As PIA.RE7.RELibB.CCountryClass, ByVal iD As Integer)
      SetCountryLabel(countryEntry, iD, 1, 1, 1)
      SetCountryLabel(countryEntry, iD, 2, 2, 2)
      SetCountryLabel(countryEntry, iD, 2, 102, 3)
      SetCountryLabel(countryEntry, iD, 2, 106, 4)
      SetCountryLabel(countryEntry, iD, 2, 3, 5)
      SetCountryLabel(countryEntry, iD, 2, 106, 6)
      SetCountryLabel(countryEntry, iD, 2, 4, 7)
      SetCountryLabel(countryEntry, iD, 3, 5, 8)
    End Sub

    ''' <summary>
    ''' Places one field of the address block in the country's format: fieldId goes on line
    ''' lineNumber at position (1 to 8 over the whole block). countryId is the country's entry.
    ''' </summary>
    Private Sub SetCountryLabel(ByRef countryEntry As PIA.RE7.RELibB.CCountryClass, ByVal countryId As Integer, ByVal lineNumber As Integer, ByVal fieldId As Integer, ByVal position As Integer)
      countryEntry.AddressFormat(lineNumber, position) = fieldId
    End Sub

    ''' <summary>
    ''' A blank entry counts as present and returns True without any lookup. The lookup tries the
    ''' preferred description form first and then the other one; "useShort = False" in the call is a
    ''' comparison, so it passes the negated flag. On success the ByRef tableEntryID carries the ID
    ''' back to the caller.
    ''' </summary>
    Public Function IsTableEntry(ByRef SessionContext As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, ByRef CodeTableServer As PIA.RE7.RELibB.CCodeTablesServer, ByVal codeNum As PIA.RE7.BBInterfaces.ECodeTableNumbers, ByRef sEntry As String, useShort As Boolean, Optional ByRef tableEntryID As Integer = 0) As Boolean
      If Len(sEntry) <= 0 Then
        Return True
      End If

      ' Investment names of three characters or fewer are matched by short description, whatever
      ' the caller asked for.
      If codeNum = PIA.RE7.BBInterfaces.ECodeTableNumbers.eOrgFunds_Investment_Name_ Then
        useShort = (Len(sEntry) <= 3)
      End If

      tableEntryID = CInt(CodeTableServer.GetTableEntryID(sEntry, codeNum, useShort))

      If (tableEntryID <= 0) Then
        tableEntryID = CInt(CodeTableServer.GetTableEntryID(sEntry, codeNum, useShort = False))
      End If

      If tableEntryID > 0 Then
        ' Reactivation receives the original flag, not the form that matched, because
        ' ReactivateInactiveTableEntry repeats the same two-form fallback itself.
        ReactivateInactiveTableEntry(SessionContext, CodeTableServer, sEntry, codeNum, useShort)
        Return True
      End If

      Return False
    End Function

    ''' <summary>
    ''' Returns 0 for blank input, otherwise the entry's ID. The ByRef value comes back trimmed and,
    ''' when an existing entry matches, replaced by that entry's stored description in the chosen
    ''' form.
    ''' </summary>
    Public Function EnsureTableEntry(SessionContext As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, CodeTableServer As PIA.RE7.RELibB.CCodeTablesServer, codeTableNumber As PIA.RE7.BBInterfaces.ECodeTableNumbers, ByRef value As String, useShort As Boolean, Optional PromptToAdd As Boolean = False, Optional checkSecurity As Boolean = True) As Integer
      If String.IsNullOrWhiteSpace(value) Then
        Return 0
      End If
      Dim maximumCodeLength As Integer
      value = Trim(value)
      If codeTableNumber = PIA.RE7.BBInterfaces.ECodeTableNumbers.eOrgFunds_Investment_Name_ Then
        useShort = (Len(value) <= 3)
      End If

      Dim tableEntryID As Integer = CodeTableServer.GetTableEntryID(value, codeTableNumber, useShort)
      If tableEntryID = 0 Then
        tableEntryID = CodeTableServer.GetTableEntryID(value, codeTableNumber, useShort = False)
      End If
      If tableEntryID = 0 Then
        ' The rights check applies only when a new entry is about to be created, and only when
        ' checkSecurity is set.
        If (checkSecurity) Then
          If Not (SessionContext.Security.AccessToCodeTables(CInt(codeTableNumber), PIA.RE7.BBInterfaces.ESecuritySpecificAccess.eNoSecurity)) Then
            Throw New Exception("User does not have rights to add the code table entry. Please contact your administrator.")
          End If
        End If
        ' When short descriptions are wanted, the table's own setting overrides the flag and also
        ' supplies the maximum short description length used for retries.
        If useShort Then
          Dim ct As New PIA.RE7.RELibB.CCodeTableClass
          ct.Init(SessionContext)
          ct.Load(codeTableNumber)
          useShort = ct.Fields(PIA.RE7.RELibB.ECodeTableFields.eCodeTableUseShortDesc)
          Integer.TryParse(ct.Fields(PIA.RE7.RELibB.ECodeTableFields.eCodeTableShortDescChars).ToString, maximumCodeLength)
          ct.CloseDown()
        End If

        Dim te As PIA.RE7.RELibB.CTableEntry
        te = New PIA.RE7.RELibB.CTableEntryClass
        te.Init(SessionContext, False)
        te.Fields(PIA.RE7.RELibB.ETableEntryFields.eTableEntryTableCode) = codeTableNumber
        te.Fields(PIA.RE7.RELibB.ETableEntryFields.eTableEntryDescription) = value
        Dim i As Integer = 0
        Try
          ' Saving repeats until the entry reports an ID. When a save fails because of a short
          ' description clash, or when short descriptions are in use, the value is cut and a
          ' counter is appended to fit the maximum length. With a maximum of 6 and "Chicago", try
          ' 1 gives "Chica1" and try 12 gives "Chic12". After 50 tries, or for any other error,
          ' the exception is rethrown.
          Do While tableEntryID = 0
            Try
              te.Save()
            Catch ex As Exception
              ' The most likely reason for the code table violation exception is because the shortdescription has been used before.  Try different combination
              If (useShort OrElse (InStr(ex.Message, "unique short description") > 0)) AndAlso i < 50 Then
                i = i + 1
                ' The maximum length is loaded here only if the earlier short description block
                ' was skipped or read no number.
                If maximumCodeLength = 0 Then
                  Dim ctLen As New PIA.RE7.RELibB.CCodeTableClass
                  ctLen.Init(SessionContext)
                  ctLen.Load(codeTableNumber)
                  Integer.TryParse(ctLen.Fields(PIA.RE7.RELibB.ECodeTableFields.eCodeTableShortDescChars).ToString, maximumCodeLength)
                  ctLen.CloseDown()
                End If
                te.Fields(PIA.RE7.RELibB.ETableEntryFields.eTableEntryShortDesc) = Mid(value, 1, maximumCodeLength - Len(i.ToString())) & i.ToString()
              Else
                Throw
              End If
            End Try
            tableEntryID = te.Fields(PIA.RE7.RELibB.ETableEntryFields.eTableEntryID)
          Loop
        Finally
          te.CloseDown()
          ComHelper.ReleaseComObject(te)
          te = Nothing
        End Try

        ' A new country gets a default address layout straight away.
        If codeTableNumber = PIA.RE7.BBInterfaces.ECodeTableNumbers.eCountryTable_ Then
          AddCountryAddressBlock(SessionContext, tableEntryID)
        End If
      Else
        value = CodeTableServer.GetTableEntryDescription(tableEntryID, codeTableNumber, useShort)
      End If
      ' "useShort = True" again passes a comparison result, here the flag itself.
      ReactivateInactiveTableEntry(SessionContext, CodeTableServer, value, codeTableNumber, useShort = True)
      Return tableEntryID
    End Function

    ''' <summary>
    ''' Looks up the entry's ID and active status with the given form and then the other one. If the
    ''' entry exists but is inactive, it is loaded, marked active and saved.
    ''' </summary>
    Public Sub ReactivateInactiveTableEntry(SessionContext As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, CodeTableServer As PIA.RE7.RELibB.CCodeTablesServer, sValue As String, iCodeTableNumber As PIA.RE7.BBInterfaces.ECodeTableNumbers, mbUseShort As Boolean)
      If iCodeTableNumber = PIA.RE7.BBInterfaces.ECodeTableNumbers.eOrgFunds_Investment_Name_ Then
        mbUseShort = (Len(sValue) <= 3)
      End If

      Dim oVal As New PIA.RE7.RELibB.CTableEntry,
      tableEntryID As Integer = CodeTableServer.GetTableEntryID(sValue, iCodeTableNumber, mdbUseShort:=mbUseShort),
      isEntryActive As Boolean = CodeTableServer.GetTableEntryActiveStatus(sValue, iCodeTableNumber, mdbUseShort:=mbUseShort)

      If tableEntryID = 0 Then
        tableEntryID = CodeTableServer.GetTableEntryID(sValue, iCodeTableNumber, mdbUseShort:=mbUseShort = False)
        isEntryActive = CodeTableServer.GetTableEntryActiveStatus(sValue, iCodeTableNumber, mdbUseShort:=mbUseShort = False)
      End If

      If (Not isEntryActive AndAlso tableEntryID > 0) Then
        Try
          oVal.Init(SessionContext, False)
          oVal.Load(tableEntryID)
          oVal.Fields(PIA.RE7.RELibB.ETableEntryFields.eTableEntryActive) = True
          oVal.Save()
        Catch comEx As Runtime.InteropServices.COMException When (iCodeTableNumber = PIA.RE7.BBInterfaces.ECodeTableNumbers.eOrgFunds_Investment_Name_ OrElse iCodeTableNumber = PIA.RE7.BBInterfaces.ECodeTableNumbers.eCountryTable_)
          ' If this table entry is the actual reason we have a COM exception, do nothing. Can't figure out how to check it reliably, so just assume it is and move on
          Return
        Catch ex As Exception
          Throw New Exception("Unable to reactivate code table entry: " & sValue & " for code table " & iCodeTableNumber, ex)
        Finally
          oVal.CloseDown()
          ComHelper.ReleaseComObject(oVal)
          oVal = Nothing
        End Try
      End If
    End Sub

    ''' <summary>
    ''' An empty ID removes the first alias whose type is "Luminate ID" and returns straight away,
    ''' so the For Each does not go on over the changed collection. Otherwise the first matching
    ''' alias gets the new key, or a new alias is added if none matches.
    ''' </summary>
    Public Sub SetLuminateIDAlias(ByRef Constituent As Eltelix.PIA.RE7.ConstitData.CRecord, luminateID As String)
      Const LUMINATEID_ALIAS_TYPE As String = "Luminate ID"

      If String.IsNullOrEmpty(luminateID) Then
        For Each alias_found As PIA.RE7.ConstitData.CAlias In Constituent.Aliases
          If CStr(alias_found(PIA.RE7.ConstitData.ECONSTITUENTFields.ALIAS_fld_ALIAS_TYPE)) = LUMINATEID_ALIAS_TYPE Then
            Constituent.Aliases.remove(alias_found)
            Return
          End If
        Next
      Else
        Dim found As Boolean = False
        For Each calias As PIA.RE7.ConstitData.CAlias In Constituent.Aliases
          If CStr(calias(PIA.RE7.ConstitData.ECONSTITUENTFields.ALIAS_fld_ALIAS_TYPE)) = LUMINATEID_ALIAS_TYPE Then
            calias(PIA.RE7.ConstitData.ECONSTITUENTFields.ALIAS_fld_KEY_NAME) = luminateID
            found = True
            Exit For
          End If
        Next
        If (found = False) Then
          Dim newAlias As PIA.RE7.ConstitData.CAlias = Constituent.Aliases.add
          newAlias(PIA.RE7.ConstitData.ECONSTITUENTFields.ALIAS_fld_ALIAS_TYPE) = LUMINATEID_ALIAS_TYPE
          newAlias(PIA.RE7.ConstitData.ECONSTITUENTFields.ALIAS_fld_KEY_NAME) = luminateID
        End If
      End If

    End Sub

    ''' <summary>
    ''' A failed parse leaves outDate at its default, which equals Nothing, so the result is an
    ''' empty string. The output uses the current culture's short date pattern; under en-US,
    ''' "1980-07-04" gives "7/4/1980".
    ''' </summary>
    Public Function FormatBirthDate(dateVal As String) As String
      Dim outDate As Date
      DateTime.TryParse(dateVal, DateTimeFormatInfo.InvariantInfo, DateTimeStyles.AdjustToUniversal Or DateTimeStyles.AssumeUniversal, outDate)
      If (outDate = Nothing) Then
        FormatBirthDate = String.Empty
      Else
        Dim luminate_date = outDate.ToUniversalTime
        FormatBirthDate = luminate_date.ToShortDateString
      End If
    End Function
    ''' <summary>
    ''' When no row matches, ExecuteScalar returns Nothing and ToString throws; the Catch turns
    ''' that, and any other error, into 0. A DBNull value fails TryParse and also gives 0.
    ''' </summary>
    Friend Function GetLuminateID(recordID As Integer, connection As SqlConnection) As Integer
      Try
        Using sqlCmd = connection.CreateCommand
          sqlCmd.CommandType = CommandType.Text
          sqlCmd.CommandText = "select top 1 LuminateID from dbo.LuminateRecord (nolock) where RecordID = @RECORDID"
          sqlCmd.Parameters.AddWithValue("@RECORDID", recordID)
          Dim luminateID As Integer
          Integer.TryParse(sqlCmd.ExecuteScalar.ToString(), luminateID)
          Return luminateID
        End Using
      Catch ex As Exception
        Return 0
      End Try
    End Function
    ''' <summary>
    ''' Runs the caller's SQL text as given, with no parameters, and ignores the affected row count.
    ''' </summary>
    Friend Sub RunNonQuerySQL(sql As String, connection As SqlConnection)
      Using sqlCmd = connection.CreateCommand
        sqlCmd.CommandType = CommandType.Text
        sqlCmd.CommandText = sql
        sqlCmd.ExecuteNonQuery()
      End Using
    End Sub
    ''' <summary>
    ''' Follows the same pattern as GetLuminateID: 0 means no matching row, a non-numeric value or
    ''' an error.
    ''' </summary>
    Friend Function GetRecordID(luminateID As Integer, connection As SqlConnection) As Integer
      Try
        Using sqlCmd = connection.CreateCommand
          sqlCmd.CommandType = CommandType.Text
          sqlCmd.CommandText = "select top 1 recordID from luminateRecord (nolock) where LUMINATEID=@LUMINATEID"
          sqlCmd.Parameters.AddWithValue("LUMINATEID", luminateID)
          Dim recordID As Integer
          Integer.TryParse(sqlCmd.ExecuteScalar().ToString(), recordID)
          Return recordID
        End Using
      Catch ex As Exception
        Return 0
      End Try
    End Function
    ''' <summary>
    ''' Has no Try, so database errors reach the caller. GetInt32 requires a non-null integer in the
    ''' first column, and the HashSet drops any repeats.
    ''' </summary>
    Friend Function GetAllRecordIDs(luminateID As Integer, connection As SqlConnection) As HashSet(Of Integer)
      Dim recordIDs As New HashSet(Of Integer)

      Using sqlCmd = connection.CreateCommand
        sqlCmd.CommandType = CommandType.Text
        sqlCmd.CommandText = "select distinct recordID from luminateRecord (nolock) where LUMINATEID=@LUMINATEID"
        sqlCmd.Parameters.AddWithValue("LUMINATEID", luminateID)

        Using reader = sqlCmd.ExecuteReader

          While reader.Read()
            recordIDs.Add(reader.GetInt32(0))
          End While

        End Using
      End Using

      Return recordIDs
    End Function

    ''' <summary>
    ''' Returns True as soon as the reader yields any row, and False both when there is none and
    ''' when an error occurs.
    ''' </summary>
    Friend Function DoesRecordExist(recordID As Integer, connection As SqlConnection) As Boolean
      Try
        Using sqlCmd = connection.CreateCommand
          sqlCmd.CommandType = CommandType.Text
          sqlCmd.CommandText = "select top 1 ID from dbo.Records (nolock) where ID = @RECORDID"
          sqlCmd.Parameters.AddWithValue("@RECORDID", recordID)
          Dim recordExists As Boolean = False
          Using reader = sqlCmd.ExecuteReader
            While reader.Read
              recordExists = True
            End While
          End Using
          Return recordExists
        End Using
      Catch ex As Exception
        Return False
      End Try
    End Function

    ''' <summary>
    ''' The key is stored encrypted. A default provider decrypts it, and a second provider is then
    ''' built with the plain key, fresh on every call.
    ''' </summary>
    Private Function GetEncryptionProvider(ByVal encryptedKey As String) As Encryption.SymmetricEncryptionProvider

      Dim decryptedKey As String

      decryptedKey = (New Encryption.SymmetricEncryptionProvider()).Decrypt(encryptedKey)

      Return New Encryption.SymmetricEncryptionProvider(decryptedKey)

    End Function

    ''' <summary>
    ''' Null or empty input returns Nothing without touching the key.
    ''' </summary>
    Public Function DecryptString(ByVal value As String, encryptedKey As String) As String
      If String.IsNullOrEmpty(value) Then
        Return Nothing
      End If

      Return GetEncryptionProvider(encryptedKey).Decrypt(value)
    End Function

    ''' <summary>
    ''' Null or empty input returns Nothing, as in DecryptString. Otherwise the value is encrypted
    ''' with the provider built from the decrypted key.
    ''' </summary>
    Public Function EncryptString(ByVal value As String, ByRef encryptedKey As String) As String
      If String.IsNullOrEmpty(value) Then
        Return Nothing
      End If

      Return GetEncryptionProvider(encryptedKey).EncryptToString(value)
    End Function

  End Module

End Namespace
