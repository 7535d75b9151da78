' Drives the update page. On load it fills in the product names and then either shows the error
' left by a previous update attempt or starts downloading the newest version, passing itself as
' the download callback. The callbacks switch the page between the instruction view and the error
' view. On completion they enable the button as Restart Now and append release notes. Clicking
' that button installs the newest version once, and the try-again button restarts the download
' once. All element fields are bound in OnFormLoaded, so no callback or handler may run before it.
Imports System.Windows.Forms
Imports mshtml
Imports System.IO

Public Class UpdatePageHandler
    Inherits FormHandlerLocal
    Implements Eltelix.WebServices.Plugin.EE.Interfaces.IDownloadCallbacks

#Region "Variables"

    Private WithEvents mUpdateNowButton As HTMLButtonElement
    Private WithEvents mTryAgainButton As HTMLButtonElement
    Private WithEvents mInstructions As HTMLDivElement
    Private WithEvents mErrorInstructions As HTMLDivElement
    Private WithEvents mErrorMessage As HTMLDivElement
    Private WithEvents mErrorDetails As HTMLDivElement
    Private WithEvents mSupportLink As HTMLDivElement

    Private mProductName As HTMLSpanElement
    Private mProductName2 As HTMLSpanElement

    Private _vm As VersionManager
    ''' <summary>
    ''' One-time guard so that repeated clicks call DoInstall at most once per page instance; it is
    ''' never reset.
    ''' </summary>
    Private _updateStarted As Boolean = False
    ''' <summary>
    ''' The same one-time guard for the try-again download.
    ''' </summary>
    Private _tryAgainStarted As Boolean = False
#End Region

#Region "Form Lifecycle"

    Public Sub New(ByVal vm As VersionManager)
        MyBase.New(False)
        _vm = vm
    End Sub

    Public Overrides ReadOnly Property FormPath() As String
        Get
            Return "UpdatePage.html"
        End Get
    End Property

    Public Overrides Sub OnFormLoaded(ByVal doc As mshtml.HTMLDocument)
        MyBase.OnFormLoaded(doc)

        ' _htmlDoc is set by the base OnFormLoaded call above, so these lookups must come after
        ' it.
        mProductName = _htmlDoc.getElementById("productName")
        mProductName2 = _htmlDoc.getElementById("productName2")
        mProductName.innerText = My.Resources.Content.DisplayName
        mProductName2.innerText = My.Resources.Content.DisplayName
        mUpdateNowButton = _htmlDoc.getElementById("btnUpdateNow")
        mTryAgainButton = _htmlDoc.getElementById("btnTryAgain")
        mInstructions = _htmlDoc.getElementById("divInstructions")
        mErrorInstructions = _htmlDoc.getElementById("divErrorInstructions")
        mErrorMessage = _htmlDoc.getElementById("divErrorMessage")
        mErrorDetails = _htmlDoc.getElementById("divErrorDetails")
        mSupportLink = _htmlDoc.getElementById("divSupportLink")

        _htmlDoc.body.style.backgroundImage = "none"
        _htmlDoc.body.style.backgroundColor = "#ffffff"

        ' The button stays disabled until DownloadComplete enables it.
        mUpdateNowButton.innerText = "Downloading..."
        mUpdateNowButton.disabled = True

        ' After a failed update no download starts here; in that case only the try-again handler
        ' starts one.
        If _vm.IsUpdateFailure Then
            HandleUpdateErrorFromUpdater()
        Else
            _vm.DownloadNewerVersionSilent(_vm.NewestAvailableVersion.ToString(), Me, False)
        End If

        ShowSystemInfo()

    End Sub

#End Region


#Region "UI Events"


    ''' <summary>
    ''' Disabling the button first keeps it inert during the install, and the flag stops a second
    ''' DoInstall if another click still arrives.
    ''' </summary>
    Private Function mUpdateNowButton_onclick() As Boolean Handles mUpdateNowButton.onclick
        mUpdateNowButton.disabled = True
        If Not _updateStarted Then
            _updateStarted = True
            _vm.DoInstall(_vm.NewestAvailableVersion.ToString())
        End If
        Return True
    End Function


    ''' <summary>
    ''' Hides itself and the support link and replaces the error text. It then starts the download
    ''' again with True as the third argument, where the load path passes False.
    ''' </summary>
    Private Function mTryAgain_onclick() As Boolean Handles mTryAgainButton.onclick
        If Not _tryAgainStarted Then
            _tryAgainStarted = True
            mTryAgainButton.style.display = "none"
            mSupportLink.style.display = "none"
            mErrorMessage.innerHTML = "An error occurred during the last attempted update. Please <a href=""https://support.example"" target=""_blank"">contact Eltelix support</a> by visiting our website."
            mErrorDetails.style.marginTop = "15px"
            _vm.DownloadNewerVersionSilent(_vm.NewestAvailableVersion.ToString(), Me, True)
        End If

        Return True
    End Function

#End Region

#Region "Download Callback Implementation"

    Public Sub ClearError()
        mInstructions.style.display = ""
        mErrorInstructions.style.display = "none"
        mErrorDetails.innerText = ""
        mErrorDetails.style.display = "none"
        ' DoEvents pumps pending window messages so the style changes repaint before the caller
        ' continues.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shows the error view with the message after the fixed prefix; the instruction view stays
    ''' hidden until ClearError runs.
    ''' </summary>
    Public Sub HandleUpdateError(ByVal msg As String)
        mInstructions.style.display = "none"
        mErrorInstructions.style.display = ""
        mErrorDetails.innerText = String.Format("Error applying update. {0}", msg)
        mErrorDetails.style.display = ""
    End Sub

    Public Sub HandleUpdateErrorFromUpdater()
        Dim msg = _vm.UpdaterErrorMessage
        ' With no updater message the page is left as loaded, still showing Downloading... on a
        ' disabled button.
        If Not msg Is Nothing Then
            HandleUpdateError(msg)
        End If
    End Sub

    ''' <summary>
    ''' Resets to the instruction view at the start of each download, including a retry.
    ''' </summary>
    Public Sub DownloadBegin() Implements Interfaces.IDownloadCallbacks.DownloadBegin
        ClearError()
        Application.DoEvents()
    End Sub

    Public Sub DownloadComplete() Implements Interfaces.IDownloadCallbacks.DownloadComplete
        ' The click handler now installs what was just downloaded.
        mUpdateNowButton.disabled = False
        mUpdateNowButton.innerText = "Restart Now"

        DisplayWhatsNew()
    End Sub

    Public Sub DownloadError(ByVal msg As String) Implements Interfaces.IDownloadCallbacks.DownloadError
        HandleUpdateError(msg)
    End Sub

    Public Sub ProgressUpdate(ByVal bytesReceived As Long, ByVal TotalBytesToReceive As Long, ByVal PercentComplete As Double) Implements Interfaces.IDownloadCallbacks.ProgressUpdate

    End Sub

#End Region

#Region "Whats New"

    Private Sub DisplayWhatsNew()
        ' Release notes are looked up for the newest version, the same version that is downloaded
        ' and installed.
        Dim whatsNewPath As String = _vm.WhatsNewHtmlPath(_vm.NewestAvailableVersion.ToString)

        ' Nothing is appended when the notes file is absent, and the page still completes
        ' normally.
        If File.Exists(whatsNewPath) Then

            'Add release notes to page
            PageBuilder.AddSnippet(_htmlDoc, whatsNewPath, "divUpdateWhatsNewSection")

        End If

    End Sub

#End Region

End Class
