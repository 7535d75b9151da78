Option Strict Off
Option Explicit On
Imports System.Xml.XPath
Imports System.Xml
Imports System.Data
''' <summary>
''' Wraps the SOAP client for one screening session. It logs in, submits a search, polls until the
''' search completes, fails or times out, and keeps the results and the PDF dataset. Every failure
''' path leaves its text in msFailedStatus, which callers read through ErrorMessage.
''' </summary>
Friend Class CGarveRix

    Private Const WP_ROOT As String = "WP"
    Private Const WP_RESPONSE As String = "RESPONSE"
    Private Const ATTR_STATUS As String = "status"
    Private Const ATTR_DESC As String = "desc"

    Private msFailedStatus As String

    Private Enum StatusCode
        status_OK = 0
        status_OK_NO_MATCHES
        status_UNABLE_TO_PARSE_RESULTS
        status_ERROR
        status_TIMEOUT
    End Enum

    Dim moRequest As com.garverix.www.GarveRix
    Dim moXMLDocIN As XmlDocument 'moXMLDocIn <- This is the info sent's XML
    Dim moDS As DataSet
    Dim msSerial As String
    Dim msUserName As String
    Dim moPDF As DataSet
    Private moSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
    Private moPropBag As CWealthFinderPropertyBag
    Private msOrgName As String
    Private moLoginDS As DataSet
    Private msSiteID As String
    ''' <summary>
    ''' Set from the ID that Search returns. GetPDF needs it, so a PDF request only works after a
    ''' successful plain search on the same instance.
    ''' </summary>
    Private miClientRequestID As Integer 'Used for the request ID
    ''' <summary>
    ''' Set only once a search completes. Until then GetPDF receives 0.
    ''' </summary>
    Private miRequestDataID As Integer 'Used for the request ID

    Public Sub New()
        MyBase.New()
        moRequest = New com.garverix.www.GarveRix
        moXMLDocIN = New XmlDocument
    End Sub


    'for use within raisers edge
    Public Sub New(ByVal oSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext)
        MyBase.New()
        moRequest = New com.garverix.www.GarveRix
        moXMLDocIN = New XmlDocument
        moSC = oSC
        GetAccountInfo()
        moPropBag = New CWealthFinderPropertyBag(moSC)
    End Sub
    ''' <summary>
    ''' Returns False instead of throwing. A specific message set before the exception is kept;
    ''' otherwise the exception text is used.
    ''' </summary>
    Public Function Search(ByVal oDS As DataSet, Optional ByVal bGetPDF As Boolean = False) As Boolean
        Try
            Return DoSearchInternal(oDS, bGetPDF)
        Catch ex As Exception
            If Len(msFailedStatus) = 0 Then msFailedStatus = ex.Message
            Return False
        End Try
    End Function
    Public ReadOnly Property ErrorMessage() As String
        Get
            Return msFailedStatus
        End Get
    End Property
    ''' <summary>
    ''' With bGetPDF it only fetches the profile for the last completed search. Without it, it logs
    ''' in, submits oDS and waits for the result.
    ''' </summary>
    Private Function DoSearchInternal(ByVal oDS As DataSet, Optional ByVal bGetPDF As Boolean = False) As Boolean


        Dim lStartTicks As Integer
        lStartTicks = System.Environment.TickCount()

        If bGetPDF Then

            'at this point, we know that the search succeeded
            'if we return an error here, it's not a show-stopping error.

            'GetPDF requires the user name, Serial number and a
            'clientRequestID beforehand.

            Try
                'Leave a half second pause to allow the dbase to settle down.
                Sleep(500)

                ' No login happens here. The call runs on the same client whose credentials and
                ' cookie container were set during the earlier search.
                moPDF = moRequest.GetPDF(miClientRequestID, miRequestDataID)
                Return True
            Catch ex As Exception
                msFailedStatus = "Unable to retrieve PDF profile."
                Return False
            End Try
        Else

            Dim sStatus As String

            ' AuthenticateBB has already set msFailedStatus, so returning here keeps its message.
            If AuthenticateBB() = False Then Return False

            With moRequest

                Dim lReqID As String 'This declares the variable for the RequestID
                Dim sSearchOutcome As String
                lReqID = "" 'Here let's clear the request ID out.

                'here we replace the send search request with the new method.
                'We will call the AddSearchTypeToDataset here. 
                msFailedStatus = ""
                Try
                    ' The flag is inverted because the added column means "relaxed". The table is
                    ' added to the caller's dataset, so passing the same dataset again makes
                    ' Tables.Add throw a duplicate-name error, which is reported as a search
                    ' error.
                    AddSearchTypeToDataset(Not moPropBag.UseStrictSearch, oDS)
                    lReqID = moRequest.Search(oDS)
                    'if control reaches this point, it worked!
                Catch ex As System.Web.Services.Protocols.SoapException

                    Dim eNode As XmlNode

                    If ex.Detail IsNot Nothing Then

                        ' The first child's text of the Error detail node is compared without
                        ' regard to case.
                        eNode = ex.Detail.SelectSingleNode("Error")

                        If eNode IsNot Nothing Then

                            Dim thing As String
                            thing = LCase(eNode.FirstChild.Value)

                            Select Case thing

                                Case LCase("AccountExpired")
                                    msFailedStatus = "Error executing search." & vbCrLf & vbCrLf & "Account Expired."
                                    Return False

                                Case LCase("ExceedsAvailableRecords")
                                    msFailedStatus = "Error executing search." & vbCrLf & vbCrLf & "Maximum searches exceeded."
                                    Return False

                                Case Else
                                    msFailedStatus = "Error executing search." & vbCrLf & vbCrLf & ex.Message
                                    Return False

                            End Select

                        Else
                            msFailedStatus = "Error executing search." & vbCrLf & vbCrLf & ex.Message
                        End If

                    Else
                        msFailedStatus = "Error executing search." & vbCrLf & vbCrLf & ex.Message
                        Return False
                    End If
                Catch ex As Exception
                    msFailedStatus = "Error executing search." & vbCrLf & vbCrLf & ex.Message
                    Return False
                End Try

                miClientRequestID = CInt(lReqID)
                sSearchOutcome = "" 'Again clearing out

                Dim lLap As Integer
                Dim lTimeout As Integer
                lLap = System.Environment.TickCount
                lTimeout = GetTimeout()

                ' Polls every 250 ms. Statuses other than "complete" and "failed" keep the loop
                ' going. The deadline is checked before the status, so a result that arrives after
                ' the timeout still counts as a timeout. With the 180000 ms minimum, that is about
                ' 720 polls.
                Do
                    Sleep(250)
                    sStatus = LCase(moRequest.GetRequestStatus(miClientRequestID))
                    If System.Environment.TickCount - lLap > lTimeout Then
                        sSearchOutcome = "Timeout - Please try the search again."
                    Else
                        Select Case sStatus
                            Case "complete"
                                sSearchOutcome = "complete"
                            Case "failed"
                                sSearchOutcome = "Search Failed." 'Here just changed this to a failed
                        End Select
                    End If
                Loop Until Len(sSearchOutcome) > 0

                ' sSearchOutcome now holds the outcome. The failure and timeout texts go straight to
                ' ErrorMessage.
                Select Case sSearchOutcome
                    Case "complete"
                        Try
                            moDS = .GetRequest(CInt(lReqID)) 'This gets the request results from the request
                            'If we can't execute GetRequest - leave the function!
                            miRequestDataID = CInt(.GetRequestClientDataId(miClientRequestID))

                            'at this point, we know that the search succeeded
                            Return True
                        Catch ex As Exception
                            msFailedStatus = "UNABLE_TO_PARSE_RESULTS"
                            Return False
                        End Try
                    Case Else 'Failed or timeout
                        msFailedStatus = sSearchOutcome
                        Return False
                End Select
            End With

        End If

    End Function

    ''' <summary>
    ''' Stored values are used only when both arguments are empty. If either value is still missing,
    ''' the user is asked for them.
    ''' </summary>
    Private Function AuthenticateBB(Optional ByVal userName As String = "", Optional ByVal password As String = "") As Boolean

        If userName.Length = 0 And password.Length = 0 Then
            userName = moPropBag.UserName
            password = moPropBag.Password
        End If

        'Ask for user/password if they are missing

        If userName.Length = 0 OrElse password.Length = 0 Then

            Dim nResponse As MsgBoxResult

            nResponse = MsgBox("In order to access GarveRix for The Raiser's Edge you must enter your account information.  Would you like to enter account information at this time?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, getAppTitle())

            If nResponse = MsgBoxResult.Yes Then

                If UserPasswordEntry() Then
                    userName = moPropBag.UserName
                    password = moPropBag.Password
                Else
                    msFailedStatus = "Valid account information required."

                    Return False
                End If

            Else
                msFailedStatus = "Account information required."
                Return False
            End If

        End If

        Dim lRetry As Integer
        lRetry = 0
        With moRequest
Retry:
            ' Credentials and a fresh cookie container are set before every attempt, so a retry
            ' starts a new session.
            .Credentials = System.Net.CredentialCache.DefaultCredentials
            .CookieContainer = New System.Net.CookieContainer
            .Url = Utils.GetServiceUrl

            Try
                'here we Login
                moLoginDS = .AuthenticateSerialNo(userName, password, com.garverix.www.SourceApplication.RaisersEdge, msSerial, msUserName)
                ' The site ID is the first cell of the first row. GetSiteInformation needs it
                ' later.
                msSiteID = CStr(moLoginDS.Tables(0).Rows(0).Item(0))
                Return True 'Now return true with site ID already set
            Catch ex As Web.Services.Protocols.SoapException

                'here we set the fail status
                msFailedStatus = "Unable to authenticate account information on the GarveRix server."

                ' The login is retried at most once, and only after the user enters new account
                ' details. Other exception types are not caught here and pass to the caller.
                If lRetry = 0 Then 'Retry once if lretry =0 .
                    MsgBox(msFailedStatus & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & "Please verify that your account information is correct.", vbExclamation, getAppTitle())

                    If UserPasswordEntry() = True Then 'If the user enters new account information then we run this again

                        userName = moPropBag.UserName
                        password = moPropBag.Password

                        lRetry += 1
                        GoTo Retry 'Then jump back just once and try again
                    Else
                        ' After this moRequest is a new client with no session, so later calls
                        ' on this instance start from a clean state.
                        moRequest = New com.garverix.www.GarveRix 'Replace the request with a new one
                        Return False
                    End If
                Else
                    moRequest = New com.garverix.www.GarveRix 'Replace the request with a new one
                    Return False
                End If
            End Try

        End With

    End Function

    ''' <summary>
    ''' Waits by pumping window messages so the UI stays responsive. User actions can therefore run
    ''' code during the wait.
    ''' </summary>
    Private Sub Sleep(ByVal iMS As Integer)
        Dim l As Integer
        l = System.Environment.TickCount
        Do
            System.Windows.Forms.Application.DoEvents()
        Loop Until System.Environment.TickCount - l >= iMS 'Sleeps iMS milliseconds

    End Sub
    Public Function RetrieveResults() As DataSet

        Return moDS

    End Function
    Public Function PDFDataset() As DataSet

        Return moPDF

    End Function

    Public Function Ping() As Boolean
        Return moRequest.Ping()
    End Function

    ''' <summary>
    ''' The property bag is rebuilt after the dialog so the credentials just entered are read again.
    ''' </summary>
    Private Function UserPasswordEntry() As Boolean
        Dim oFrmOptions As frmOptions

        oFrmOptions = New frmOptions(moSC, True)
        oFrmOptions.ShowDialog()

        If oFrmOptions.Canceled Then
            Return False
        End If

        ' Returns True without rebuilding anything only on the cancel path above. Otherwise the
        ' old bag is discarded.
        If (Not moPropBag Is Nothing) Then
            moPropBag = Nothing
        End If

        moPropBag = New CWealthFinderPropertyBag(moSC)
        Return True

    End Function


    Private Sub GetAccountInfo()

        Dim oRE As Eltelix.PIA.RE7.RELibB.CCommonCode

        oRE = SafeComNew(moSC, "RELibB7.CCommonCode", True)

        msUserName = GetCurrentUser()

        With oRE
            .Init(moSC)
            msOrgName = .GenInfo_GetField(CType(26, Eltelix.PIA.RE7.RELibB.EGENINFOFields))
            msSerial = .GenInfo_GetField(CType(34, Eltelix.PIA.RE7.RELibB.EGENINFOFields))
            .CloseDown()
        End With

        If System.Runtime.InteropServices.Marshal.IsComObject(oRE) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oRE)
        oRE = Nothing

    End Sub


    Public Sub GetSiteInformation(ByRef sValidFrom As String, ByRef sValidTo As String, ByRef iNumRecs As Integer, ByRef iNumRecsRemaining As Integer)

        sValidFrom = ""
        sValidTo = ""
        iNumRecs = 0
        iNumRecsRemaining = 0

        ' On a failed login this returns quietly with the reset values. The reason is in
        ' ErrorMessage.
        If AuthenticateBB() = False Then Exit Sub

        Dim oDS As DataSet = moRequest.GetSiteInformation(msSiteID)

        Dim oDT As DataTable = oDS.Tables.Item(0)
        Dim oDR As DataRow
        oDR = oDT.Rows(0)
        sValidFrom = CStr(oDR("ValidFromDate"))
        sValidTo = CStr(oDR("ValidToDate"))
        iNumRecs = CInt(oDR("NumRecs"))
        iNumRecsRemaining = CInt(oDR("NumRecsRemaining"))

    End Sub

    ''' <summary>
    ''' Returns the NAME column for the current user ID, or "" when no row matches.
    ''' </summary>
    Private Function GetCurrentUser() As String

        Dim oDS As Eltelix.PIA.RE7.SuperData7_2.CDataSet
        Dim oSD As Eltelix.PIA.RE7.SuperData7_2.CSuperData

        Dim sSQL As String
        Dim sUser As String = ""

        oSD = moSC.SuperData("DateSerial")

        sSQL = "SELECT NAME, PASSWORD FROM " & oSD.Schema & "USERS WHERE USER_ID = " & moSC.CurrentUserID

        oDS = oSD.DataSets.Add(sSQL, Type:=Eltelix.PIA.RE7.SuperData7_2.sudRecordsetFlags.sudRecordsetFlags_None)

        If Not oDS.Eof Then
            sUser = CStr(oDS.FastFields(0))
        End If

        oDS.closeDS()
        If System.Runtime.InteropServices.Marshal.IsComObject(oDS) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oDS)
        oDS = Nothing
        oSD = Nothing

        Return sUser

    End Function


    ''' <summary>
    ''' The Source column is left empty. Columns.Add(name) creates String columns, so bRelaxed is
    ''' stored as "True" or "False".
    ''' </summary>
    Private Sub AddSearchTypeToDataset(ByVal bRelaxed As Boolean, ByVal oDataSet As DataSet)

        Dim oTable As DataTable
        Dim oRow As DataRow

        oTable = oDataSet.Tables.Add("SearchType")

        With oTable
            'Add some columns as part of the "schema"
            .Columns.Add("Source")
            .Columns.Add("Relaxed")

            'Add a row containing the current value
            oRow = .NewRow
            oRow(1) = bRelaxed
            .Rows.Add(oRow)
        End With

        'Now, the dataset contains the constant embedded in a way 
        'that's consistent with what the web service can understand

    End Sub

    'Returns the search timeout from the registry (at least 3 minutes)
    Private Function GetTimeout() As Integer
        Const HKEY_LOCAL_MACHINE As Integer = &H80000002
        Const REGISTRY_PATH As String = "Software\Eltelix\Raisers Edge\7.0"
        Const REGISTRY_TIMEOUT_VALUE As String = "WPTimeout"

        Dim lRet As Integer
        Dim sRet As String

        sRet = ""

        ' A missing or non-numeric value reads as 0, so the 180000 ms floor applies. For example,
        ' "60000" becomes 180000, while "300000" stays 300000.
        lRet = CInt(Val(RegValue(HKEY_LOCAL_MACHINE, REGISTRY_PATH, REGISTRY_TIMEOUT_VALUE, sRet)))

        If lRet < 180000 Then 'if it's less than 3 minutes then make it 3 minutes
            lRet = 180000
        End If

        Return lRet

    End Function


    'This will attempt to extract a meaningful error message from a SoapException.
    Private Function GetWSException(ByVal ex As Web.Services.Protocols.SoapException) As String
        Dim oRE As System.Text.RegularExpressions.Regex
        Dim oMC As System.Text.RegularExpressions.MatchCollection

        oRE = New System.Text.RegularExpressions.Regex("---> ([^:]+):")
        oMC = oRE.Matches(ex.Message)

        If Not oMC Is Nothing AndAlso oMC.Count >= 1 Then
            Return oMC(0).Groups(1).Value
        End If

        Return Nothing
    End Function

    Public Sub ReleaseServerResources()
        ' Errors from Abandon are swallowed so cleanup never throws.
        Try
            ' Create a Reference to the Account Information and Abandon it
            If Not moRequest Is Nothing Then
                moRequest.Abandon()
            End If

        Catch ex As System.Exception
            ' Nothing to Do
        End Try
    End Sub

End Class
