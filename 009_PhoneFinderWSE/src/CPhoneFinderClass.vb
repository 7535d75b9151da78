Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.BBInterfaces

''' <summary>
''' Logs the user in to the PhoneFinder web service with saved or newly entered credentials. It then
''' checks that the account has not expired and has searches left, throwing with a displayable
''' message when it fails either check.
''' </summary>
Friend Class CPhoneFinderClass

    Private msFailedStatus As String
    Private moXMLDocIN As New Xml.XmlDocument
    Private moDS As DataSet

    Private msSerial As String

    Private msUserName As String
    Private msUser As String
    Private msPwd As String
    Private moPDF As DataSet

    Private moSC As IBBSessionContext
    Private moPropBag As CPhoneFinderPropertyBag

    Private msOrgName As String
    Private moLoginDS As DataSet
    Private msSiteID As String

    Private miClientRequestID As Integer
    Private miRequestDataID As Integer

    ''' <summary>
    ''' This is the same proxy object the caller passed in. authenticateBB replaces its credentials
    ''' and cookie container on every attempt.
    ''' </summary>
    Private moPhoneWebService As PhoneFinder.CPhoneFinder

    Private mbAuthenticated As Boolean
    ''' <summary>
    ''' This is a re-entrancy guard. authenticateBB calls CanDoSearch, which calls
    ''' getSiteInformation, which calls authenticateBB again. While the flag is set, the nested call
    ''' returns True at once instead of logging in a second time.
    ''' </summary>
    Private mbInsideAuthenticate As Boolean

    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' The order matters: getAccountInfo needs moSC, and the property bag then loads the saved
    ''' credentials for this session's user.
    ''' </summary>
    Public Sub New(ByVal oSC As IBBSessionContext, ByRef oPhoneWS As PhoneFinder.CPhoneFinder)
        MyBase.New()
        moSC = oSC
        moPhoneWebService = oPhoneWS
        Call getAccountInfo()
        moPropBag = New CPhoneFinderPropertyBag(moSC)
    End Sub

    Private Sub getAccountInfo()
        Dim oCommonCode As RELibB.CCommonCode
        oCommonCode = ModHelper.safeCOMNew(moSC, "RELibB7.CCommonCode")
        With oCommonCode
            ' getCurrentUser runs before Init and reads the user name through moSC directly.
            msUserName = getCurrentUser()
            .Init(moSC)
            msOrgName = CStr(.GenInfo_GetField(RELibB.EGENINFOFields.giOrgName))
            msSerial = CStr(.GenInfo_GetField(RELibB.EGENINFOFields.giSerialNumber))
            .CloseDown()
        End With
        If System.Runtime.InteropServices.Marshal.IsComObject(oCommonCode) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oCommonCode)
        oCommonCode = Nothing
    End Sub

    ''' <summary>
    ''' Every exception becomes False here, including the "expired" and "no searches remaining"
    ''' exceptions raised by CanDoSearch.
    ''' </summary>
    Public Function HasAccount() As Boolean
        Try
            HasAccount = doSearchInternal()
        Catch ex As Exception
            HasAccount = False
        End Try
    End Function

    ''' <summary>
    ''' When authenticateBB fails, the function value is never assigned, so it keeps its default of
    ''' False.
    ''' </summary>
    Private Function doSearchInternal() As Boolean
        If authenticateBB() Then
            doSearchInternal = True
        End If
    End Function


    Friend Function authenticateBB() As Boolean
        Dim i As Integer
        i = 0

        'loop through a couple times if we fail
        If mbInsideAuthenticate Then
            authenticateBB = True
            Exit Function
        Else
            mbInsideAuthenticate = True
        End If
        ' Saved credentials are loaded only when both fields are empty. A pair set by an earlier
        ' call is kept.
        If Len(msUser) = 0 And Len(msPwd) = 0 Then
            msUser = moPropBag.UserName
            msPwd = moPropBag.Password
        End If
        
        ' If either value is still missing, the user is asked whether to enter account details.
        ' Declining, or cancelling the dialog, fails with msFailedStatus set.
        If Len(msUser) = 0 Or Len(msPwd) = 0 Then
            If (MsgBox("In order to access " & ModHelper.getAppTitle() & " you must enter your account information.  Would you like to enter account information at this time?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, ModHelper.getAppTitle()) = MsgBoxResult.Yes) Then
                If Me.userPWDEntry Then
                    msUser = moPropBag.UserName
                    msPwd = moPropBag.Password
                Else
                    msFailedStatus = "Valid account information required."
                    mbInsideAuthenticate = False
                    authenticateBB = False
                    Exit Function
                End If
            Else
                msFailedStatus = "Account information required."
                mbInsideAuthenticate = False
                authenticateBB = False
                Exit Function
            End If
        End If


        ' At most two login attempts are made. If the first fails with a SoapException (i = 0),
        ' the user may re-enter details and i becomes 1. A second SoapException then returns
        ' False.
        Do While True
            Dim oPF As PhoneFinder.CPhoneFinder
            oPF = moPhoneWebService
            ' oPF refers to moPhoneWebService itself, so these settings apply to the shared proxy.
            ' The new CookieContainer discards cookies from any earlier session.
            oPF.Credentials = System.Net.CredentialCache.DefaultCredentials
            oPF.CookieContainer = New System.Net.CookieContainer

            Try
                moLoginDS = moPhoneWebService.AuthenticateSerialNo(msUser, msPwd, msSerial, moSC.CurrentUserID)
                mbAuthenticated = True
                ' The site ID is the first cell of the first row of the first table returned by
                ' the login call.
                msSiteID = CStr(moLoginDS.Tables(0).Rows(0).Item(0))
                ' CanDoSearch runs while mbInsideAuthenticate is still True, so its nested login
                ' returns at once. If it throws, the general Catch below shows the message and
                ' returns False, although mbAuthenticated has already been set.
                Call CanDoSearch()
                mbInsideAuthenticate = False
                authenticateBB = True
                Exit Function
            Catch exS As Web.Services.Protocols.SoapException
                msFailedStatus = "Unable to login to " & ModHelper.getAppTitle() & "." + vbCrLf + vbCrLf + exS.Message
                If i = 0 Then
                    MsgBox(msFailedStatus + vbCrLf + vbCrLf & "Please verify that your account information is correct.", MsgBoxStyle.Exclamation, ModHelper.getAppTitle())
                    If Me.userPWDEntry Then
                        msUser = moPropBag.UserName
                        msPwd = moPropBag.Password
                    Else
                        mbInsideAuthenticate = False
                        authenticateBB = False
                        Exit Function
                    End If
                Else
                    mbInsideAuthenticate = False
                    authenticateBB = False
                    Exit Function
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, ModHelper.getAppTitle())
                mbInsideAuthenticate = False
                authenticateBB = False
                Exit Function
            End Try
            oPF = Nothing
            i = i + 1
        Loop
    End Function

    ''' <summary>
    ''' Either returns True or throws an exception whose message is meant to be shown by the
    ''' caller's dialog.
    ''' </summary>
    Friend Function CanDoSearch() As Boolean
        Dim sValidFrom As String
        Dim sValidTo As String
        Dim iNumRecs As Integer
        Dim iNumRecsRemaining As Integer

        sValidFrom = ""
        sValidTo = ""
        iNumRecs = 0
        iNumRecsRemaining = 0
        CanDoSearch = True

        getSiteInformation(sValidFrom, sValidTo, iNumRecs, iNumRecsRemaining)

        ' The account counts as expired when ValidTo is before tomorrow, so it is on or before
        ' today. For example, with a ValidTo of today, Today.AddDays(1) is later and the check
        ' throws. If getSiteInformation could not log in, sValidTo is still "" and Date.Parse
        ' throws a FormatException.
        If Date.Parse(sValidTo) < Today.AddDays(1) Then
            'It will bubble up to the portions of the code
            'which actually display the dialog
            CanDoSearch = False
            Throw New Exception("Your account has expired.")
        End If

        ' Zero or a negative count of remaining records both mean no search is allowed.
        If iNumRecsRemaining <= 0 Then
            'It will bubble up to the portions of the code
            'which actually display the dialog
            CanDoSearch = False
            Throw New Exception("You do not have any available searches remaining.")
        End If
    End Function

    ''' <summary>
    ''' Looks up the NAME column for the session's current user ID. It returns "" when no row
    ''' matches.
    ''' </summary>
    Private Function getCurrentUser() As String
        Dim oDS2 As SuperData7_2.CDataSet
        Dim oSD As SuperData7_2.CSuperData
        Dim sSQL As String
        Dim sUser As String

        oDS2 = Nothing
        oSD = Nothing
        sSQL = ""
        sUser = ""

        oSD = moSC.SuperData(SDLK2)

        sSQL = "SELECT NAME, PASSWORD FROM " & oSD.Schema & "USERS WHERE USER_ID = " & moSC.CurrentUserID
        oDS2 = oSD.DataSets.Add(sSQL, SuperData7_2.sudRecordsetFlags.sudOpenForwardOnly)
        If Not oDS2.Eof Then
            sUser = oDS2.FastFields(0)
        End If
        Call oDS2.closeDS()
        If System.Runtime.InteropServices.Marshal.IsComObject(oDS2) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oDS2)
        oDS2 = Nothing
        oSD = Nothing
        Return sUser
    End Function

    ''' <summary>
    ''' Shows the options dialog modally. Unless it is cancelled, the property bag is rebuilt so
    ''' that it reads back the values the dialog saved.
    ''' </summary>
    Private Function userPWDEntry() As Boolean
        Dim oForm As frmOptions
        oForm = New frmOptions(moSC, True)
        oForm.ShowDialog()
        If oForm.Canceled Then
            userPWDEntry = False
        Else
            If moPropBag IsNot Nothing Then moPropBag = Nothing
            moPropBag = New CPhoneFinderPropertyBag(moSC)
            userPWDEntry = True
        End If
        oForm.Dispose()
    End Function

    ''' <summary>
    ''' The ByRef outputs are filled from the first row of the site information table. If
    ''' authenticateBB returns False, the three cleared values stay cleared and sValidTo keeps
    ''' whatever value it had on entry.
    ''' </summary>
    Public Sub getSiteInformation(ByRef sValidFrom As String, ByRef sValidTo As String, ByRef iNumRecs As Integer, ByRef iNumRecsRemaining As Integer)
        sValidFrom = ""
        iNumRecs = 0
        iNumRecsRemaining = 0

        If authenticateBB() Then
            Dim oDS As DataSet
            Dim oDT As DataTable
            Dim oDR As DataRow

            oDS = moPhoneWebService.GetSiteInformation(msSiteID)

            oDT = oDS.Tables(0)
            oDR = oDT.Rows(0)

            ' Item returns Object, so these assignments rely on implicit conversion. A DBNull in
            ' any of these columns throws here.
            sValidFrom = oDR.Item("ValidFromDate")
            sValidTo = oDR.Item("ValidToDate")
            iNumRecs = oDR.Item("NumRecs")
            iNumRecsRemaining = oDR.Item("NumRecsRemaining")
        End If
    End Sub

    Private Function SDLK2() As String
        SDLK2 = "DateSerial"
    End Function

End Class
