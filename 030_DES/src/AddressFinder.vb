' Describes the address-update data service to the shared Service framework, and runs its two
' follow-up steps once a response exists: applying changed addresses and printing or exporting a
' report of them. ImportResponse and RunReport both first make sure the decompressed response file
' is in the temp folder under CurrentRequest.Response.FileName. When neither that file nor a .zip
' of the same name is on disk, they pull the stored copy from the database and decompress it. Each
' then creates a COM report object, fills its parameters and lets the user confirm through a
' checklist. In Finally each closes and releases that object and rethrows any captured error.
' WriteExportRow writes the outbound data as fixed-width records, one per reader row.
Option Explicit On
Imports Eltelix.PIA.RE7.REQUEX
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RepBo18
Imports Eltelix.PIA.RE7.RELibB
Imports System.Windows.Forms.Cursors
Imports System.Windows.Forms
Imports Microsoft.VisualBasic

''' <summary>
''' Row-level file handling (ImportRow, LoadTable, ParseResponseData, RowId) throws
''' NotSupportedException. Responses are applied by handing the response file path to the RepBo18
''' update report.
''' </summary>
Friend Class AddressFinder
    Inherits Service

#Region "[ Constructor(s) ]"

    Public Sub New(ByVal sc As IBBSessionContext)
        MyBase.New(sc)
    End Sub

#End Region

#Region "[ Report Properties ]"

    ''' <summary>
    ''' Short code that tells this service apart from others, such as Checkup's "CK".
    ''' </summary>
    Public Overrides ReadOnly Property Abbreviation() As String
        Get
            Return "AF"
        End Get
    End Property

    Protected Overrides ReadOnly Property ControlReportHasFootnotes() As Boolean
        Get
            ' AddressFinder has footnotes
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property ControlReportValueHasType() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides ReadOnly Property ControlReportValueName() As String
        Get
            Return ""
        End Get
    End Property

    Public Overrides ReadOnly Property ExpectedTimeToProcessText() As String
        Get
            Return "You can expect results within 1 business day."
        End Get
    End Property

    ''' <summary>
    ''' Any context not listed returns 0.
    ''' </summary>
    Public Overrides ReadOnly Property HelpContextId(ByVal context As HelpContext) As Integer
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
            Return ServiceId.AddressFinder
        End Get
    End Property

    ''' <summary>
    ''' Restores the response file, then runs the CMEUpdateAddresses report. Once the user confirms,
    ''' the import file is saved, the update runs behind a progress form and RaiseUpdateRunMethod
    ''' reports whether any address was counted as changed.
    ''' </summary>
    Public Overrides Sub ImportResponse()

        Dim imported As Boolean = False
        Dim resetCursor As Boolean = False
        Dim ex As Exception = Nothing
        Dim dbHandler As DbHandler = Nothing
        Dim zipHandler As ZipHandler = Nothing

        Dim updateReportInstance As IBBReportInstance = Nothing

        Try

            ' The response is expected as an uncompressed file in the temp folder, named exactly
            ' as recorded on the response. The same path is later passed to the update report as
            ' eResponseFileName.
            Dim responseFile As New IO.FileInfo(IO.Path.GetTempPath & CurrentRequest.Response.FileName)

            If Not responseFile.Exists Then

                ' This file may still be a ZIP file that needs to be decompressed.
                responseFile = New IO.FileInfo(ChangeExtension(responseFile.FullName, ".zip"))

                If Not responseFile.Exists Then

                    ' Retrieve the response data stored in the database.
                    dbHandler = New DbHandler(_sc)
                    dbHandler.RetrieveResponseFile(CurrentRequest.Response)

                End If

                ' Decompress the response data (even if we did not retrieve the response data from the db; perhaps the
                ' file just needs to be decompressed, but still needs to be stored in the database).
                zipHandler = New ZipHandler(_sc)
                ' Decompression writes into the temp folder under the response's file name, the
                ' path checked above. A later call therefore finds the file and skips this whole
                ' block.
                zipHandler.DecompressData(responseFile.FullName, IO.Path.GetTempPath, CurrentRequest.Response.FileName)

            End If

            ' The wait cursor covers only report creation and parameter setup. It goes back to
            ' default before Process, because Process shows the checklist owned by the main form.
            Cursor.Current = Cursors.WaitCursor

            ' The object comes from CreateInSameApartment as a COM instance, so Finally must call
            ' CloseDown and ReleaseComObject on it.
            updateReportInstance = CType(CreateInSameApartment(_sc, "RepBo18_7.CMEUpdateAddresses"), IBBReportInstance)
            updateReportInstance.Init(_sc, False)

            ' Set report _parameters.
            SetSpecificProperty(updateReportInstance, EReR_MEUpdateAddresses_SpecificParams.eConstituentClass, EReR_ParameterValuesFields.eFldTranslation, _cts.StaticTableTranslation(EStaticTableNumbers.eRE_ConstituentClass, 6))
            ' This asks for item 3 of local table 4, whereas RunReport asks for item 2 of the same
            ' table.
            SetSpecificProperty(updateReportInstance, EReR_MEUpdateAddresses_SpecificParams.eDESIntegrationApplication, EReR_ParameterValuesFields.eFldTranslation, _cts.StaticLocalTableTranslation(4, 3, updateReportInstance))   '4 = DES Integration Application
            SetSpecificProperty(updateReportInstance, EReR_MEUpdateAddresses_SpecificParams.eResponseFileName, EReR_ParameterValuesFields.eFldTranslation, IO.Path.GetTempPath & CurrentRequest.Response.FileName)
            SetSpecificProperty(updateReportInstance, EReR_MEUpdateAddresses_SpecificParams.eParam_WhatFootnoteHelpFile, EReR_ParameterValuesFields.eFldTranslation, g_helpFile)
            SetSpecificProperty(updateReportInstance, EReR_MEUpdateAddresses_SpecificParams.eParams_WhatFootnoteHelpContextID, EReR_ParameterValuesFields.eFldTranslation, HCI_UPDATE_DATABASE)
            SetSpecificProperty(updateReportInstance, EReR_MEUpdateAddresses_SpecificParams.eParams_WhatFootnoteHelpContextID_AfterAutoBreak, EReR_ParameterValuesFields.eFldTranslation, HCI_INDIVIDUAL_ADDRESSES)
            SetSpecificProperty(updateReportInstance, EReR_MEUpdateAddresses_SpecificParams.eParams_WhatFootnoteHelpContextID_Aggregate, EReR_ParameterValuesFields.eFldTranslation, HCI_ORGANIZATION_ADDRESSES)
            SetSpecificProperty(updateReportInstance, EReR_MEUpdateAddresses_SpecificParams.eParams_WhatProgramHelpContextID, EReR_ParameterValuesFields.eFldTranslation, 421)
            ' Must run after Init, because it rewrites parameter 27 of this same instance from a
            ' static table that the instance serves.
            SetFootnoteAttributeProperties(CType(updateReportInstance, IBBReportMetaData))

            Cursor.Current = Cursors.Default

            ' Run the report.
            updateReportInstance.Process(EReR_ProcessOptions.eReR_Checklist, True, _sc.MainForm)
            ' Any choice other than Report leaves resetCursor False with imported True, so Finally
            ' raises ProcessCanceledException.
            If updateReportInstance.ProcessSelected = eReR_ProcessSelected.eReRPS_Report Then

                ' The file name the user entered in the checklist is read back from the report and
                ' saved before the update runs.
                SaveImportFile(CStr(GetSpecificProperty(updateReportInstance, EReR_MEUpdateAddresses_SpecificParams.eFileName, EReR_ParameterValuesFields.eFldTranslation)))
                resetCursor = True

                ' If the progress form returns False, imported is set True. resetCursor is already
                ' True, so no cancel exception follows, and RaiseUpdateRunMethod is raised only
                ' when the form returns True.
                If ShowProgressForm(_sc, updateReportInstance, "Update Addresses", "Updating addresses...", False) Then

                    ' The counter is read as text and converted with Val. "12" gives 12, so
                    ' imported is True. "", "0" or text with no leading number give 0, so imported
                    ' is False.
                    imported = Val(GetSpecificProperty(updateReportInstance, EReR_MEUpdateAddresses_SpecificParams.eCounter, EReR_ParameterValuesFields.eFldTranslation)) <> 0
                    RaiseUpdateRunMethod(imported)

                Else
                    imported = True
                End If

            Else

                imported = True

            End If

        Catch e As Exception

            ' The exception is held rather than rethrown at once, so the cleanup in Finally runs
            ' before it is thrown again.
            ex = e

        Finally

            ' The report is closed before its COM reference is released. The zip and database
            ' helpers are non-Nothing only when the file had to be restored, so only then are
            ' their resources released.
            If updateReportInstance IsNot Nothing Then
                updateReportInstance.CloseDown()
                Marshal.ReleaseComObject(updateReportInstance)
            End If
            updateReportInstance = Nothing

            If zipHandler IsNot Nothing Then zipHandler.ReleaseUnmanagedResources()
            If dbHandler IsNot Nothing Then dbHandler.ReleaseUnmanagedResources()

            Cursor.Current = Cursors.Default

            ' A captured error is rethrown first. Otherwise a cancel exception is thrown only when
            ' the checklist did not choose Report. A finished or abandoned update run returns
            ' normally.
            If ex IsNot Nothing Then
                Throw ex
            ElseIf (imported And Not resetCursor) Then
                Throw New ProcessCanceledException
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Row-by-row import is not used here; ImportResponse passes the whole file path to the update
    ''' report instead.
    ''' </summary>
    Protected Overrides Sub ImportRow(ByVal data As System.Data.DataRow, ByRef report As ControlReportValues, ByVal reportOnly As Boolean)
        Throw New NotSupportedException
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

    ''' <summary>
    ''' Combines two KeyIndicators flags with a bitwise Or; Checkup returns the same mask.
    ''' </summary>
    Public Overrides ReadOnly Property KeyIndicatorMask() As Integer
        Get
            Return Service.KeyIndicators.AddressChanged _
                 Or Service.KeyIndicators.ConsolidatedFlag
        End Get
    End Property

    Protected Overrides Sub LoadTable(ByVal writer As System.IO.StreamWriter, ByRef rowsAdded As Integer)
        Throw New NotSupportedException
    End Sub

    Public Overrides ReadOnly Property MoreInfoUrl() As String
        Get
            Return "http://www.contoso.example/services/des.aspx#addressfinder"
        End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "AddressFinder"
        End Get
    End Property

    Public Overrides Function ParseResponseData(ByVal file As String, ByRef data As System.Data.DataTable) As Boolean
        Throw New NotSupportedException
    End Function

    Protected Overrides Function RowId(ByVal data As System.Data.DataRow) As String
        Throw New NotSupportedException
    End Function

    Public Overrides ReadOnly Property ReportTitle() As String
        Get
            Return "Updated Address Report"
        End Get
    End Property

    ''' <summary>
    ''' Restores the response file the same way ImportResponse does, then runs the read-only address
    ''' report. It prints or exports depending on the kind of report chosen in the checklist, and
    ''' nothing is saved or updated.
    ''' </summary>
    Public Overrides Sub RunReport()
        Dim resetCursor As Boolean
        Dim ex As Exception = Nothing
        Dim dbHandler As DbHandler = Nothing
        Dim zipHandler As ZipHandler = Nothing
        Dim updateReportInstance As IBBReportInstance = Nothing

        Try

            Dim responseFile As New IO.FileInfo(IO.Path.GetTempPath & CurrentRequest.Response.FileName)

            If Not responseFile.Exists Then

                ' This file may still be a ZIP file that needs to be decompressed.
                responseFile = New IO.FileInfo(ChangeExtension(responseFile.FullName, ".zip"))

                If Not responseFile.Exists Then

                    ' Retrieve the response data stored in the database.
                    dbHandler = New DbHandler(_sc)
                    dbHandler.RetrieveResponseFile(CurrentRequest.Response)

                End If

                ' Decompress the response data (even if we did not retrieve the response data from the db; perhaps the
                ' file just needs to be decompressed, but still needs to be stored in the database).
                zipHandler = New ZipHandler(_sc)
                zipHandler.DecompressData(responseFile.FullName, IO.Path.GetTempPath, CurrentRequest.Response.FileName)

            End If

            Cursor.Current = Cursors.WaitCursor

            ' Uses the CMEUpdateAddressReport class and its own parameter enum, not the
            ' CMEUpdateAddresses class that ImportResponse drives.
            updateReportInstance = CType(CreateInSameApartment(_sc, "RepBo18_7.CMEUpdateAddressReport"), IBBReportInstance)
            updateReportInstance.Init(_sc, False)

            ' Set report _parameters.
            SetSpecificProperty(updateReportInstance, EReR_MEUpdateAddressReport_SpecificParams.eConstituentClass, EReR_ParameterValuesFields.eFldTranslation, _cts.StaticTableTranslation(EStaticTableNumbers.eRE_ConstituentClass, 6))
            SetSpecificProperty(updateReportInstance, EReR_MEUpdateAddressReport_SpecificParams.eDESIntegrationApplication, EReR_ParameterValuesFields.eFldTranslation, _cts.StaticLocalTableTranslation(4, 2, updateReportInstance))     '4 = DES Integration Application
            SetSpecificProperty(updateReportInstance, EReR_MEUpdateAddressReport_SpecificParams.eResponseFileName, EReR_ParameterValuesFields.eFldTranslation, IO.Path.GetTempPath & CurrentRequest.Response.FileName)
            SetSpecificProperty(updateReportInstance, EReR_MEUpdateAddressReport_SpecificParams.eParam_WhatFootnoteHelpFile, EReR_ParameterValuesFields.eFldTranslation, g_helpFile)
            ' The footnote help context here is HCI_RUN_REPORT, where ImportResponse passes
            ' HCI_UPDATE_DATABASE.
            SetSpecificProperty(updateReportInstance, EReR_MEUpdateAddressReport_SpecificParams.eParams_WhatFootnoteHelpContextID, EReR_ParameterValuesFields.eFldTranslation, HCI_RUN_REPORT)
            SetSpecificProperty(updateReportInstance, EReR_MEUpdateAddressReport_SpecificParams.eParams_WhatFootnoteHelpContextID_AfterAutoBreak, EReR_ParameterValuesFields.eFldTranslation, HCI_INDIVIDUAL_ADDRESSES)
            SetSpecificProperty(updateReportInstance, EReR_MEUpdateAddressReport_SpecificParams.eParams_WhatFootnoteHelpContextID_Aggregate, EReR_ParameterValuesFields.eFldTranslation, HCI_ORGANIZATION_ADDRESSES)
            SetSpecificProperty(updateReportInstance, EReR_MEUpdateAddressReport_SpecificParams.eParams_WhatProgramHelpContextID, EReR_ParameterValuesFields.eFldTranslation, 421)

            Cursor.Current = Cursors.Default

            ' Run the report.
            updateReportInstance.Process(EReR_ProcessOptions.eReR_Checklist, True, _sc.MainForm)
            If updateReportInstance.ProcessSelected = eReR_ProcessSelected.eReRPS_Report Then

                ' The chosen kind-of-report text is mapped back to its item ID in local table 2.
                ' ID 0 prints and any other ID exports.
                If _cts.StaticLocalGetItemID(2, CStr(GetSpecificProperty(updateReportInstance, EReR_MEUpdateAddressReport_SpecificParams.eKindOfReport, EReR_ParameterValuesFields.eFldTranslation)), updateReportInstance) = 0 Then
                    ' Print
                    updateReportInstance.Process(EReR_ProcessOptions.eReR_Print, True, _sc.MainForm)
                Else
                    ' Export
                    updateReportInstance.Process(EReR_ProcessOptions.eReR_Export, True, _sc.MainForm)
                End If

            Else

                ' Here resetCursor alone marks a cancel: any checklist choice other than Report
                ' ends in ProcessCanceledException from Finally.
                resetCursor = True

            End If

        Catch e As Exception

            ex = e

        Finally

            ' The same cleanup order as ImportResponse. It runs whether the report printed,
            ' exported, was cancelled or failed.
            If updateReportInstance IsNot Nothing Then
                updateReportInstance.CloseDown()
                Marshal.ReleaseComObject(updateReportInstance)
            End If
            updateReportInstance = Nothing

            If zipHandler IsNot Nothing Then zipHandler.ReleaseUnmanagedResources()
            If dbHandler IsNot Nothing Then dbHandler.ReleaseUnmanagedResources()

            Cursor.Current = Cursors.Default

            If ex IsNot Nothing Then
                Throw ex
            ElseIf resetCursor Then
                Throw New ProcessCanceledException
            End If

        End Try

    End Sub

    ''' <summary>
    ''' The base call runs first, so these four selections replace any values it sets for the same
    ''' parameters on _ri.
    ''' </summary>
    Protected Overrides Sub SetInitialReportInstanceParameters(ByVal setFormatParameters As Boolean, Optional ByVal postUpdate As Boolean = False)
        MyBase.SetInitialReportInstanceParameters(setFormatParameters, postUpdate)
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eDisposition, EReR_ParameterValuesFields.eFldSelection, 2) '2 = All
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eListView, EReR_ParameterValuesFields.eFldSelection, 50) 'Address Selection
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eColumns, EReR_ParameterValuesFields.eFldSelection, 30) ' IIS Address Changes
        SetSpecificProperty(_ri, EReR_DESIntegration_SpecificParams.eSortOrder, EReR_ParameterValuesFields.eFldSelection, 28) '28 = ZIP Code order
    End Sub

    Public Overrides ReadOnly Property ShowDeceased() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property SupportsCheckup() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property Text() As String
        Get
            Return "AddressFinder is a data service provided by Contoso that allows you to create a data file.  " & _
                   "AddressFinder then compares your data file to a standardized National Change of Address (NCOA) database, " & _
                   "corrects the spelling and format of the addresses, and validates and corrects the ZIP codes."
        End Get
    End Property

    Public Overrides ReadOnly Property UpdateLinkText() As String
        Get
            Return "Update Addresses"
        End Get
    End Property

    ''' <summary>
    ''' Builds one fixed-width record per reader row from fixed column ordinals, so the query
    ''' feeding the reader must keep those positions.
    ''' </summary>
    Public Overrides Sub WriteExportRow(ByVal reader As System.Data.OleDb.OleDbDataReader, ByVal writer As System.IO.StreamWriter)

        Dim firstName As String = Common.SafeGetString(reader, 6)
        Dim middleName As String = Common.SafeGetString(reader, 7)
        Dim lastName As String = Common.SafeGetString(reader, 5)

        ' The name is first name, middle initial with a period, then last name. "Mary", "ann",
        ' "Smith" gives "Mary A. Smith". A last name alone gives "Smith", and with no first name
        ' but a middle name the result starts with the initial, as "A. Smith".
        Dim givenName As String = CStr(firstName & IIf(firstName.Length > 0, " ", "") & _
            IIf(middleName.Length > 0, Left(middleName, 1).ToUpper() & ". ", "") & lastName)

        ' The key code joins column 14 and column 2 with a tab, so both values travel in one
        ' 50-character field.
        Dim keycode As String = Common.SafeGetString(reader, 14) & vbTab & Common.SafeGetString(reader, 2)
        ' Each field is cut with Left and padded with PadRight to its exact width. The layout is
        ' 50, 50, 50, 50, 28, 2, 5 and 50 characters, 285 in all, followed by a literal run of
        ' spaces. An over-long value is truncated and never shifts the fields after it.
        Dim line As String = Left(givenName, 50).PadRight(50) & _
            Left(Common.SafeGetString(reader, 3), 50).PadRight(50) & _
            Left(Common.SafeGetString(reader, 15), 50).PadRight(50) & _
            Left(Common.SafeGetString(reader, 16), 50).PadRight(50) & _
            Left(Common.SafeGetString(reader, 20), 28).PadRight(28) & _
            Left(Common.SafeGetString(reader, 21), 2).PadRight(2) & _
            Left(Common.FiveDigitZipCode(Common.SafeGetString(reader, 22)), 5).PadRight(5) & _
            Left(keycode, 50).PadRight(50) & _
            "               "
        ' StripGack is applied to the whole assembled line, and each record ends with CRLF.
        writer.Write(Common.StripGack(line) & vbCrLf)

    End Sub

    ''' <summary>
    ''' Rebuilds the choices for specific parameter 27 from the static table behind its translation
    ''' field. The old values are removed first, so only this table's rows remain.
    ''' </summary>
    Private Sub SetFootnoteAttributeProperties(ByVal rmd As IBBReportMetaData)

        ' Add the value for the footnote Read only.
        rmd.RemovePropertyValues(EReR_ParameterTypeOffSets.eReR_Specific, 27, "1")

        ' The table number comes from the parameter's own metadata, so the list follows whichever
        ' table the report assigns to it.
        Dim tableNumber As Integer = rmd.PropertyMetaData(EReR_ParameterTypeOffSets.eReR_Specific, 27, "1").FieldTableNumber(EReR_ParameterValuesFields.eFldTranslation)
        ' The returned array is read as two-dimensional: column 0 holds the ID text and column 1
        ' the display text.
        Dim values As Array = CType(CType(rmd, IBBStaticDataServer).StaticGetTableDataArray(tableNumber), Array)
        For i = values.GetLowerBound(0) To values.GetUpperBound(0)
            ' Val then CInt turns ID text such as "5" into 5; text with no leading number becomes
            ' 0.
            Dim contextId As Integer = CInt(Val(values.GetValue(i, 0)))
            Dim itemText As String = CType(values.GetValue(i, 1), String)
            ' Selection and destination both take the ID and name takes the text, each on the data
            ' object keyed by that same ID.
            SetParameterValueField(rmd.PropertyDataObject(EReR_ParameterTypeOffSets.eReR_Specific, 27, contextId, "1"), EReR_ParameterValuesFields.eFldSelection, contextId)
            SetParameterValueField(rmd.PropertyDataObject(EReR_ParameterTypeOffSets.eReR_Specific, 27, contextId, "1"), EReR_ParameterValuesFields.eFldDestination, contextId)
            SetParameterValueField(rmd.PropertyDataObject(EReR_ParameterTypeOffSets.eReR_Specific, 27, contextId, "1"), EReR_ParameterValuesFields.eFldName, itemText)
        Next

    End Sub


#End Region

End Class
