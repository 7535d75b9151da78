' Runs an email-append service on top of Service. It collects opt-out email text from the export
' form and writes it to a temporary instruction file that goes with the outgoing request. It reads
' the returned comma-delimited results through the Jet text driver, shows them as HTML report
' rows, and saves each selected result on the constituent's address as an email-type phone entry.
' GatherAuxiliaryRequestData must fill _optOutEmailFields before AddAuxiliaryFilesToRequest reads
' them, and PrepareToUpdateReDatabase sets the _alternateEmailType that ImportRow_Old checks.
' Returned rows are read by column position: 11 is the address import ID, 12 the found email and
' 13 the opt-out marker, matching Col12 to Col14 of the generated schema.
Imports System.IO
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.ConstitData

Friend Partial Class EmailFinder
	Inherits Service

#Region "Constants, private variables"

	''' <summary>
	''' Holds four values (upper bound 3), one per OptOutEmailFieldConstants member, and is reached
	''' only through the OptOutEmailFields property.
	''' </summary>
	Private _optOutEmailFields(3) As String

	Private Enum OptOutEmailFieldConstants

		OPT_OUT_EMAIL_fld_FROM = 0

		OPT_OUT_EMAIL_fld_SUBJECT = 1

		OPT_OUT_EMAIL_fld_REPLY_TO = 2

		OPT_OUT_EMAIL_fld_MESSAGE_BODY = 3

	End Enum

    ''' <summary>
    ''' Empty means no alternate type was chosen, so ImportRow_Old throws when the service's own
    ''' phone type is already on the address instead of falling back.
    ''' </summary>
    Private _alternateEmailType As String = ""

#End Region

#Region "Constructor, initialization"

	Public Sub New(sc As IBBSessionContext)
		MyBase.New(sc)
	End Sub

#End Region

    ''' <summary>
    ''' Appends the path of a freshly written opt-out instruction file to files. The old file is
    ''' deleted first because FileMode.CreateNew throws if the file still exists. Any write error is
    ''' held in ex so the writer and stream are closed in Finally before it is rethrown with
    ''' context.
    ''' </summary>
    Public Overrides Sub AddAuxiliaryFilesToRequest(ByRef files() As String)
        MyBase.AddAuxiliaryFilesToRequest(files)

        'Create the opt out email instruction file
        Dim optOutEmailFile As String = ""
        Dim optOutEmailStream As FileStream = Nothing
        Dim optOutEmailWriter As StreamWriter = Nothing
        Dim ex As Exception = Nothing
        Try
            optOutEmailFile = Path.GetTempPath & "OptOutEmail.txt"

            Try
                Kill(optOutEmailFile)
            Catch ignore As Exception
                'OK if we can not remove temp file - will use a new name until reboot
            End Try

            ' If the Kill above failed, this CreateNew fails too, and the error lands in ex and
            ' becomes the "Unable to create" exception below.
            optOutEmailStream = New FileStream(optOutEmailFile, FileMode.CreateNew)
            optOutEmailWriter = New StreamWriter(optOutEmailStream)
            optOutEmailWriter.WriteLine("From: " & OptOutEmailFields(OptOutEmailFieldConstants.OPT_OUT_EMAIL_fld_FROM))
            optOutEmailWriter.WriteLine("Subject: " & OptOutEmailFields(OptOutEmailFieldConstants.OPT_OUT_EMAIL_fld_SUBJECT))
            optOutEmailWriter.WriteLine("Reply-To: " & OptOutEmailFields(OptOutEmailFieldConstants.OPT_OUT_EMAIL_fld_REPLY_TO))
            optOutEmailWriter.WriteLine("Message Body:")
            optOutEmailWriter.WriteLine(OptOutEmailFields(OptOutEmailFieldConstants.OPT_OUT_EMAIL_fld_MESSAGE_BODY))
        Catch outerEx As Exception
            ex = outerEx
        Finally
            If optOutEmailWriter IsNot Nothing Then optOutEmailWriter.Close()
            If optOutEmailStream IsNot Nothing Then optOutEmailStream.Close()
        End Try

        If ex Is Nothing Then
            'All OK - Add it to the file list
            Dim idx As Long = files.Length
            ReDim Preserve files(idx)
            files(idx) = optOutEmailFile
        Else
            'Create failed
            Throw New Exception("Unable to create opt out email file:" & vbCrLf & ex.Message, ex)
        End If

    End Sub

#Region "Definition of this service"

	Public Overrides ReadOnly Property Abbreviation() As String
		Get
			Return "EF"
		End Get
	End Property

	Protected Overrides ReadOnly Property ControlReportHasFootnotes() As Boolean
		Get
			Return False
		End Get
	End Property

	Protected Overrides ReadOnly Property ControlReportValueHasType() As Boolean
		Get
			Return False
		End Get
	End Property

	Protected Overrides ReadOnly Property ControlReportValueName() As String
		Get
			Return "Value"
		End Get
	End Property

	Public Overrides ReadOnly Property ExpectedTimeToProcessText() As String
		Get
			Return "You can expect results within 4 weeks."
		End Get
	End Property

	Protected Overrides Sub GatherAuxiliaryRequestData(frm As ExportForm)
		MyBase.GatherAuxiliaryRequestData(frm)

		' Copies the form's entries into the shared field array that AddAuxiliaryFilesToRequest
		' later writes out.
		OptOutEmailFields(OptOutEmailFieldConstants.OPT_OUT_EMAIL_fld_FROM) = frm.txtEmailFrom.Text
		OptOutEmailFields(OptOutEmailFieldConstants.OPT_OUT_EMAIL_fld_REPLY_TO) = frm.txtEmailReplyTo.Text
		OptOutEmailFields(OptOutEmailFieldConstants.OPT_OUT_EMAIL_fld_SUBJECT) = frm.txtEmailSubject.Text
		OptOutEmailFields(OptOutEmailFieldConstants.OPT_OUT_EMAIL_fld_MESSAGE_BODY) = frm.OptOutEmailBody
	End Sub

	''' <summary>
	''' Any context not listed returns 0.
	''' </summary>
	Default Public Overrides ReadOnly Property HelpContextId(context As HelpContext) As Integer
		Get
			Select Case context
				Case HelpContext.CreateRequest
					Return HCI_CREATE_REQUEST
				Case HelpContext.IndividualAddressSelection
					Return HCI_INDIVIDUAL_ADDRESSES
				Case HelpContext.OrganizationAddressSelection
					Return HCI_ORGANIZATION_ADDRESSES
				Case HelpContext.RunReport
					Return HCI_RUN_REPORT
				Case HelpContext.UpdateDatabase
					Return HCI_UPDATE_DATABASE
				Case Else
					Return 0
			End Select
		End Get
	End Property

	Public Overrides ReadOnly Property Id() As ServiceId
		Get
			Return ServiceId.EmailFinder
		End Get
	End Property

	''' <summary>
	''' Builds numbered below 794 go through ImportRow_Old; all others go to ImportRow_New.
	''' </summary>
	Protected Overrides Sub ImportRow(data As System.Data.DataRow, ByRef report As ControlReportValues, reportOnly As Boolean)
		'-----db ver check, remove this after v7.94-----
		If _sc.VersionInfo(BBVersionInfo.ebbviBuildNumber) < 794 Then
			ImportRow_Old(data, report, reportOnly)
			Exit Sub
		End If
		ImportRow_New(data, report, reportOnly)
	End Sub
	Private Sub ImportRow_Old(data As System.Data.DataRow, ByRef report As ControlReportValues, reportOnly As Boolean)

		Dim email As String = SafeGetFieldValue(data, 12) 'email address
		Dim comments As String = email

		' Any non-null value in column 13 counts as opted out, whatever its content.
		Dim _optOutEmail As Boolean = data(13) IsNot DBNull.Value
		If _optOutEmail Then
			If comments.Length > 0 Then comments += ", Do not contact, "
			comments += "Requests no email"
		End If

		' Creates the report entry before the lookups run, so a failure below still leaves report
		' holding the name and comments.
		report = New ControlReportValues(GetConstituentName(data), comments)

		'Get constituent and address
		Dim constitId As String = CType(data(11), String)

		' Starts empty and is passed to GetReDataObjects; the value it holds afterwards selects
		' the address from the constituent.
		Dim addressId As String = ""
		Dim constit As CRecord = Nothing
		Dim address As CConstitAddress = Nothing
		Dim AddressPhone As CConstitAddressPhone = Nothing
		Dim phoneType As EST_PhoneType
		Dim phoneFormat As EST_PhoneFormat
		Dim revenueId As Integer = 0
		Dim currentPhoneNumberNewEmail As String = ""

		Dim ex As Exception = Nothing
		Try
			'Get constituent and address
			constit = GetReDataObjects(constitId, addressId)

			'Remember the revenue ID for this constituent
			revenueId = Val(constit.Fields(ERECORDSFields.IntID))

			'Get address
			address = constit.Addresses.Item(addressId)

			'Get email type and set the Do Not contact from the Phone_Email record if document matter
			If address.Phones.Count() > 0 Then
				' Finds the first email-type phone on the address and records its number as the
				' current value. The matching phone is kept in AddressPhone when the loop exits,
				' so Finally releases it; each non-matching phone is released inside the loop.
				For Each AddressPhone In address.Phones
					_cts.GetPhoneTypeAndFormat(AddressPhone.Fields(ECONSTIT_ADDRESS_PHONEFields.PhoneType), phoneType, phoneFormat)
					If phoneType = bbctEmail Then
						currentPhoneNumberNewEmail = AddressPhone.Fields(ECONSTIT_ADDRESS_PHONEFields.Number)
                        ' A non-zero DoNotContact flag on the existing email phone is shown next
                        ' to the current value.
                        If Val(AddressPhone.Fields(ECONSTIT_ADDRESS_PHONEFields.DoNotContact)) <> 0 Then
                            currentPhoneNumberNewEmail += ", Do not contact"
                        End If
                        Exit For
                    End If
					Marshal.ReleaseComObject(AddressPhone)
					AddressPhone = Nothing
				Next AddressPhone
			End If

            'Mark as No Email for user if flag is set
            If Val(constit.Fields(ERECORDSFields.ConstitNoEMailFlag)) <> 0 Then
                ' Adds the ", " separator only when a number or flag is already there.
                If currentPhoneNumberNewEmail.Length > 0 Then currentPhoneNumberNewEmail += ", "
                currentPhoneNumberNewEmail += "Requests no email"
            End If

            'Set report strings
            report.SetValues(revenueId, constit.Fields(ERECORDSFields.EDITEDBY), constit.Fields(ERECORDSFields.Entry_Date), currentPhoneNumberNewEmail, comments)

			'Save the Phone_Email
			If email.Length > 0 Then
				' A returned email is saved under the service's own phone type, or else under the
				' alternate type. If neither slot is free, the row fails with an
				' ImportRowException naming the types that are already present.
				report.Change = "Append"
				If Not AlreadyOnAddress(address, Name) Then
					Call AddPhoneToAddress(address, Name, email, _optOutEmail)
                ElseIf _alternateEmailType.Length > 0 AndAlso Not AlreadyOnAddress(address, _alternateEmailType) Then
                    Call AddPhoneToAddress(address, _alternateEmailType, email, _optOutEmail)
                ElseIf _alternateEmailType.Length = 0 Then
                    Throw New ImportRowException("A phone type of """ & Name & """ is already present on this address", constitId, revenueId)
                Else
                    Throw New ImportRowException("Phone types of """ & Name & """ and """ & _alternateEmailType & """ are already present on this address", constitId, revenueId)
                End If
            Else
                ' Rows with no email but with an opt-out marker still reach this point and only
                ' update the constituent's no-email flag.
                report.Change = "Update"
            End If

            ' Sets the constituent-level no-email flag for opted-out rows, whether or not an email
            ' was appended.
            If _optOutEmail Then constit.Fields(ERECORDSFields.ConstitNoEMailFlag) = bbTF.bbTrue

            '---Save changes
            If reportOnly Then
                ' In report-only mode, changes are checked with Validate but never saved.
                constit.Validate()
            Else
                constit.Save()
            End If

        Catch outerEx As Exception
            ex = outerEx
        Finally
            ' Releases the COM objects in every outcome. The constituent gets CloseDown before its
            ' COM reference is released.
            If AddressPhone IsNot Nothing Then
                Marshal.ReleaseComObject(AddressPhone)
                AddressPhone = Nothing
            End If
            If address IsNot Nothing Then
                Marshal.ReleaseComObject(address)
                address = Nothing
            End If
            If constit IsNot Nothing Then
                constit.CloseDown()
                Marshal.ReleaseComObject(constit)
                constit = Nothing
            End If

            'Handle errors
            If ex IsNot Nothing Then
                ' Wraps other errors so the caller always receives an ImportRowException carrying
                ' constitId and revenueId; revenueId stays 0 if the failure happened before it was
                ' read.
                If TypeOf ex Is ImportRowException Then
                    Throw ex
                Else
                    Throw New ImportRowException(ex.Message, ex, constitId, revenueId)
                End If
            End If
        End Try

    End Sub

	Public Overrides ReadOnly Property IncludeEmail() As Boolean
		Get
			Return False
		End Get
	End Property

	Public Overrides ReadOnly Property IncludePhone() As Boolean
		Get
			Return False
		End Get
	End Property

	Public Overrides ReadOnly Property KeyIndicatorMask() As Integer
		Get
			Return KIMASK_INDS
		End Get
	End Property

	''' <summary>
	''' Writes the header and then one HTML row per response row, numbered from 1. DoEvents runs
	''' every 50 rows to keep the UI responsive, and rowsAdded receives the final count.
	''' </summary>
	Protected Overrides Sub LoadTable(writer As StreamWriter, ByRef rowsAdded As Integer)
		AddHeaderRow(writer)

		Dim rowIndex As Integer = 0
		For Each row As DataRow In CurrentRequest.Response.Data.Rows
			rowIndex += 1
			AddDataRow(row, writer, rowIndex)

			If rowIndex Mod 50 = 0 Then
				Application.DoEvents()
			End If
		Next row

		rowsAdded = rowIndex
	End Sub

	Public Overrides ReadOnly Property MoreInfoUrl() As String
		Get
			Return "http://www.eltelix.com/services/des.aspx#emailappend"
		End Get
	End Property

	Public Overrides ReadOnly Property Name() As String
		Get
			Return TranslateServiceId(ServiceId.EmailFinder)
		End Get
	End Property

	''' <summary>
	''' Copies the response into a temp file and writes a schema.ini next to it, so the Jet text
	''' driver reads the columns under fixed names. The directory is the data source and the file
	''' name is the table. Only rows with an address ID and either an email or an opt-out marker are
	''' loaded. After cleanup, any error is rethrown; otherwise the result is True.
	''' </summary>
	Public Overrides Function ParseResponseData(file As String, ByRef data As DataTable) As Boolean
		'Set up an OLEDB database access to read the file as a dataset
		Dim connection As OleDbConnection = Nothing
		Dim command As OleDbCommand = Nothing
		Dim adapter As OleDbDataAdapter = Nothing
		' GetTempFileName creates an empty file that FileCopy overwrites; the schema section is
		' keyed to this file's name.
		Dim copiedFilePath As String = Path.GetTempFileName()
		Dim ex As Exception = Nothing
		Try
			Call CreateSchemaFile(copiedFilePath)

			data.Clear()

			'Copy the file to another name with the Schema file
			FileCopy(file, copiedFilePath)

			'Open the export file
			connection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.GetDirectoryName(copiedFilePath) & ";Extended Properties='text;HDR=Yes;FMT=CommaDelimited'")
			connection.Open()

			'Pull the schema out of the file and prepare the SQL statement
			command = New OleDbCommand("SELECT * FROM " & Path.GetFileName(copiedFilePath), connection)
			adapter = New OleDbDataAdapter(command)
			' A schema-only pass supplies the column names used to build the filtered query below.
			adapter.FillSchema(data, SchemaType.Mapped)
			command.Dispose()
			'The column names come from the schema file to avoid duplicate columns
			Dim cmd As String = "SELECT * FROM " & Path.GetFileName(copiedFilePath) & " WHERE [" & data.Columns(11).ColumnName & "] IS NOT NULL AND " &
			  "([" & data.Columns(12).ColumnName & "] IS NOT NULL OR [" & data.Columns(13).ColumnName & "] IS NOT NULL)"

			command = New OleDbCommand(cmd, connection)
			adapter.SelectCommand = command
			adapter.Fill(data)
		Catch outerEx As Exception
			ex = outerEx
		Finally
			If adapter IsNot Nothing Then adapter.Dispose()
			If command IsNot Nothing Then command.Dispose()
			If connection IsNot Nothing Then
				connection.Close()
				connection.Dispose()
			End If
			Try
				' Only the copied data file is deleted here; a failure to delete it is ignored so
				' it does not hide the real result.
				Kill(copiedFilePath)
			Catch ignore As Exception
				'Don't report failure to erase this temp file
			End Try
			If ex IsNot Nothing Then Throw ex
		End Try
		Return True
	End Function
	''' <summary>
	''' Replaces any schema.ini in the temp file's directory with one whose section header names
	''' that file. It declares 14 text columns with a header row and comma delimiters.
	''' </summary>
	Private Sub CreateSchemaFile(fileLoc As String)
		Dim fileName As String = Path.GetDirectoryName(fileLoc) + "/schema.ini"
		If System.IO.File.Exists(fileName) Then
			System.IO.File.Delete(fileName)
		End If
		Dim writer As StreamWriter = System.IO.File.CreateText(fileName)

		'The columns are renamed to avoid duplicate columns
		Dim skeletonSchema As String = <![CDATA[[{0}] "
        ColNameHeader = True
        Format = CSVDelimited
        DateTimeFormat = dd - MMM - yyyy
Col1=ID Text Width 100 
Col2=FIRST Text Width 100 
Col3=MIDDLE Text Width 100 
Col4=LAST Text Width 100 
Col5=IMPORTID Text Width 100
Col6=ADDRESS1 Text Width 150 
Col7=ADDRESS2 Text Width 150 
Col8=CITY Text Width 100 
Col9=STATE Text Width 100 
Col10=STATECODE Text Width 100
Col11=ZIP Text Width 100
Col12=ADDRIMPID Text Width 100 
Col13=EMAIL_FOUND Text Width 100 
Col14=OPTOUT1 Text Width 100 ]]>.Value
		' Fills {0} with the copied file's name so the Jet driver applies these column definitions
		' to that file.
		Dim connection As String = String.Format(skeletonSchema, Path.GetFileName(fileLoc))
		writer.Write(connection)

		writer.Flush()
		writer.Close()
	End Sub


	Public Overrides ReadOnly Property ReportTitle() As String
		Get
			Return "Updated Email Report"
		End Get
	End Property

	''' <summary>
	''' Uses the address import ID (column 11), the same key that AddDataRow passes to
	''' SelectionCheckbox.
	''' </summary>
	Protected Overrides Function RowId(data As System.Data.DataRow) As String
		Return CType(data(11), String)
	End Function

	Public Overrides ReadOnly Property ShowDeceased() As Boolean
		Get
			Return False
		End Get
	End Property

	Public Overrides ReadOnly Property SupportsCheckup() As Boolean
		Get
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property Text() As String
		Get
			Return "Many of the older records in your database may not contain email addresses, and it can be hard to keep up with changes to the email addresses you do have. Eltelix provides the solution with the new EmailFinder service.  "
		End Get
	End Property

	Public Overrides ReadOnly Property UpdateLinkText() As String
		Get
			Return "Update Email Addresses"
		End Get
	End Property

	''' <summary>
	''' Registers the service name as an email phone type before the update report runs.
	''' </summary>
	Protected Overrides Sub PrepareToRunUpdateReport()
		MyBase.PrepareToRunUpdateReport()

		AddPhoneType(Name, bbctEmail)
	End Sub

    Protected Overrides Sub PrepareToUpdateReDatabase(ByVal parameters As UpdateParametersForm)
        MyBase.PrepareToUpdateReDatabase(parameters)

        AddPhoneType(Name, bbctEmail)
        ' Reads the fallback phone type from the update parameters; ImportRow_Old uses it when the
        ' primary type is already present.
        _alternateEmailType = parameters.AlternatePhoneEmailType()
    End Sub

	Public Overrides Sub ReleaseUnmanagedResources()
		MyBase.ReleaseUnmanagedResources()

	End Sub

	''' <summary>
	''' Writes the ten tab-separated column names that WriteExportRow fills in the same order.
	''' </summary>
	Public Overrides Sub WriteExportHeader(writer As StreamWriter)
		Dim values(9) As String
		values(0) = "HPC_ID"
		values(1) = "FIRST_NAME"
		values(2) = "MIDDLE_NAME"
		values(3) = "LAST_NAME"
		values(4) = "R_STRT1"
		values(5) = "R_STRT2"
		values(6) = "R_STRT3"
		values(7) = "R_CITY"
		values(8) = "R_STATE"
		values(9) = "R_ZIP"
		writer.WriteLine(DelimitedValues(vbTab, values))
	End Sub

	''' <summary>
	''' Maps reader ordinals onto the header order; for example, ordinal 5 feeds LAST_NAME and
	''' ordinal 14 feeds HPC_ID. Tabs inside values become spaces so they cannot shift the field
	''' boundaries.
	''' </summary>
	Public Overrides Sub WriteExportRow(reader As OleDbDataReader, writer As StreamWriter)
		Dim values(9) As String
		values(0) = SafeGetString(reader, 14).Replace(vbTab, " ")
		values(1) = SafeGetString(reader, 6).Replace(vbTab, " ")
		values(2) = SafeGetString(reader, 7).Replace(vbTab, " ")
		values(3) = SafeGetString(reader, 5).Replace(vbTab, " ")
		values(4) = SafeGetString(reader, 15).Replace(vbTab, " ")
		values(5) = SafeGetString(reader, 16).Replace(vbTab, " ")
		values(6) = SafeGetString(reader, 17).Replace(vbTab, " ")
		values(7) = SafeGetString(reader, 20).Replace(vbTab, " ")
		values(8) = SafeGetString(reader, 21).Replace(vbTab, " ")
		values(9) = SafeGetString(reader, 22).Replace(vbTab, " ")
		writer.WriteLine(StripGack(DelimitedValues(vbTab, values)))
	End Sub
#End Region

#Region "Private implementation"

	''' <summary>
	''' Builds a five-cell HTML row matching AddHeaderRow. Odd indexes use styData and even indexes
	''' use styDataShaded, so row 1 is plain and row 2 is shaded.
	''' </summary>
	Private Sub AddDataRow(data As DataRow, writer As StreamWriter, index As Integer)
		Dim styleName As String = IIf(index Mod 2 = 0, "styDataShaded", "styData")
		Dim row As String = ""
		AddLine(row, "<TR>", 2)
		AddLine(row, "<TD class=""" & styleName & """ align=center style=""text-align: center; vertical-align: top"">" & m_update.SelectionCheckbox(index, CType(data(11), String)) & "</TD>", 3)
		AddLine(row, "<TD class=""" & styleName & """>" & GetConstituentName(data, True) & "</TD>", 3)

		Dim addressLine1 As String = System.Net.WebUtility.HtmlEncode(SafeGetFieldValue(data, 6)) ' Address Line 2
		If addressLine1.Length > 0 Then
			addressLine1 = System.Net.WebUtility.HtmlEncode(SafeGetFieldValue(data, 5)) & "<BR>" & addressLine1
		Else
			addressLine1 = System.Net.WebUtility.HtmlEncode(SafeGetFieldValue(data, 5)) ' Address Line 1
		End If
		AddLine(row, "<TD class=""" & styleName & """>" & FormatAddressForHtml(addressLine1, System.Net.WebUtility.HtmlEncode(SafeGetFieldValue(data, 7)) _
			 , System.Net.WebUtility.HtmlEncode(SafeGetFieldValue(data, 9)), System.Net.WebUtility.HtmlEncode(SafeGetFieldValue(data, 10))) & "</TD>", 3)
		AddLine(row, "<TD class=""" & styleName & """>" & SafeGetFieldValueForHtml(data, 12) & "</TD>", 3)
		' Any non-null opt-out value shows as "Yes".
		AddLine(row, "<TD class=""" & styleName & """>" & IIf(Not IsDBNull(data(13)), "Yes", "No") & "</TD>", 3)
		AddLine(row, "</TR>", 2)

		writer.Write(row)
	End Sub
	''' <summary>
	''' The column order and widths must stay in step with the cells that AddDataRow writes.
	''' </summary>
	Private Sub AddHeaderRow(writer As StreamWriter)
		Dim row As String = ""
		AddLine(row, "<TR>", 2)
		AddLine(row, "<TD class=""styDataHeader"" width=""5%"">Append?</TD>", 3)
		AddLine(row, "<TD class=""styDataHeader"" width=""20%"">Constituent Name</TD>", 3)
		AddLine(row, "<TD class=""styDataHeader"" width=""30%"">Address</TD>", 3)
		AddLine(row, "<TD class=""styDataHeader"" width=""25%"">Email Address</TD>", 3)
		AddLine(row, "<TD class=""styDataHeader"" width=""10%"">Opted Out?</TD>", 3)
		AddLine(row, "</TR>", 2)

		'Write the row to the file
		writer.Write(row)
	End Sub

	''' <summary>
	''' Joins first, middle and last name (columns 1 to 3), skipping nulls and using single spaces.
	''' For example, "Ann", null and "Lee" give "Ann Lee".
	''' </summary>
	Private Function GetConstituentName(row As DataRow, Optional forHTML As Boolean = False) As String
        Dim name As String = ""
        If Not IsDBNull(row(1)) Then name = CStr(row(1))
        If Not IsDBNull(row(2)) Then name &= IIf(name.Length > 0, " ", "") & row(2)
        If Not IsDBNull(row(3)) Then name &= IIf(name.Length > 0, " ", "") & row(3)
        If forHTML Then name = System.Net.WebUtility.HtmlEncode(name)
        ' &nbsp; is added after encoding so it is not escaped, and an empty name still fills the
        ' cell.
        If forHTML AndAlso name.Length = 0 Then name = "&nbsp;"
		Return name
	End Function

	''' <summary>
	''' Gives enum-indexed access to the four opt-out values shared between
	''' GatherAuxiliaryRequestData and AddAuxiliaryFilesToRequest.
	''' </summary>
	Private Property OptOutEmailFields(field As OptOutEmailFieldConstants) As String
		Get
			Return _optOutEmailFields(field)
		End Get
		Set(Value As String)
			_optOutEmailFields(field) = Value
		End Set
	End Property
#End Region

End Class
