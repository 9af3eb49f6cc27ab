' Base WebForms page that adds framework plumbing to every page that derives from it. During init
' it registers embedded styles and scripts with a ClientScript manager in the header. It also adds
' hidden inputs that carry the postback count, a refresh token, a timestamp, the client size and a
' back value. It registers itself for post data so LoadPostData can copy the posted client size
' into session. During prerender it stamps the body with settings attributes, advances the counter
' and rotates the refresh token. Lifecycle exceptions are logged and reported through PageError,
' and page-scoped session values are keyed by a hash of the request path.
Imports BRIGHT_Framework.NWeb.NBasic
Imports BRIGHT_Framework.NMemory
Imports BRIGHT_Framework.NWeb.NControls.NPage.NRender
Imports BRIGHT_Framework.NWeb.NControls.NCustom
Imports BRIGHT_Framework.NWeb.NClient
Imports BRIGHT_Framework_Lib_Log

Imports System.Web.UI.WebControls
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls

Imports System.Reflection
Imports System.Drawing
Imports System.IO
Imports System.ComponentModel
Imports System.Linq.Expressions




Namespace BRIGHT_Framework.NWeb.NControls.NPage


    ''' <summary>
    ''' The hidden inputs are created per instance and added to the control tree in OnInit. They
    ''' therefore take part in post-data loading, and their values come back from the client on each
    ''' postback.
    ''' </summary>
    Public Class Page
        Inherits System.Web.UI.Page
        Implements System.Web.UI.IPostBackDataHandler
        Implements IAsync


#Region " ---[EventArgs]--- "

        ''' <summary>
        ''' Raised from every catch block in the lifecycle overrides with the caught exception.
        ''' OnError raises it with Server.GetLastError, which may be Nothing.
        ''' </summary>
        Public Event PageError(ByVal iException As Exception)

#End Region '---(EventArgs)---

#Region " ---[Fields]--- "

        Private _debugYN As Boolean
        ''' <summary>
        ''' Emitted to the client as the bs-settings-isentertotab body attribute in
        ''' mUpdateAttributes.
        ''' </summary>
        Private _isEnterToTab As Boolean = True
        ''' <summary>
        ''' Emitted as the bs-settings-enablekeepalive body attribute.
        ''' </summary>
        Private _enableKeepAlive As Boolean = False
        ''' <summary>
        ''' While False, mIsInitRequired and mIsPreRenderRequired return True without consulting any
        ''' ScriptManager, so every request gets full init and prerender work.
        ''' </summary>
        Private _enableAsync As Boolean = False

        ''' <summary>
        ''' Added to the header in mInitRoot and flushed in hOnPreRenderComplete through mUpdate.
        ''' </summary>
        Private _csrManager As ClientScript = New ClientScript(Me)

        ''' <summary>
        ''' Each hidden input gets its ID in an mInit method and its bs-master/bs-id attributes in
        ''' mUpdateAttributes; the postback, refresh and session values are rewritten on every
        ''' prerender.
        ''' </summary>
        Private _hdfPostbacks As HtmlInputHidden = New HtmlInputHidden
        Private _hdfRefresh As HtmlInputHidden = New HtmlInputHidden
        Private _hdfClientHeight As HtmlInputHidden = New HtmlInputHidden
        Private _hdfClientWidth As HtmlInputHidden = New HtmlInputHidden
        Private _hdfSession As HtmlInputHidden = New HtmlInputHidden
        Private _hdfBack As HtmlInputHidden = New HtmlInputHidden

        ''' <summary>
        ''' Both fields are filled lazily by pBody and pForm from a tree search and then reused.
        ''' </summary>
        Private _htmBody As HtmlControls.HtmlGenericControl
        Private _htmForm As HtmlForm

        ''' <summary>
        ''' Defaults to True, so each full init removes the page-session values of other pages
        ''' unless a derived page turns it off.
        ''' </summary>
        Private _cleanupPagesYN As Boolean = True
        Private _isInitializedYN As Boolean
        Private _isPreRenderedYN As Boolean
        Private _isRedirectedYN As Boolean

#End Region '---(Fields)---

#Region " ---[Handlers]--- "

        ''' <summary>
        ''' mInitClient seeds the size fields from the session value left by an earlier request.
        ''' RegisterRequiresPostBack(Me) makes ASP.NET call LoadPostData on postbacks. An exception
        ''' in any step skips the remaining steps and MyBase.OnInit, so Init handlers do not run for
        ''' that request.
        ''' </summary>
        Protected Overrides Sub OnInit(ByVal iEventArgs As EventArgs)
            Try

                mInitRoot()
                mInitPostbacks()
                mInitRefresh()
                mInitSession()
                mInitClient()
                mInitBack()

                RegisterRequiresPostBack(Me)
                ' Set before MyBase.OnInit, so handlers of the Init event already see
                ' pIsInitializedYN as True.
                _isInitializedYN = True

                MyBase.OnInit(iEventArgs)

            Catch iException As Exception
                Log.mWrite(NEnums.EState.Failure, iException)
                RaiseEvent PageError(iException)
            End Try
        End Sub

        ''' <summary>
        ''' Exceptions from Load handlers are logged and reported through PageError instead of
        ''' propagating.
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal iEventArgs As EventArgs)
            Try

                MyBase.OnLoad(iEventArgs)

            Catch iException As Exception
                Log.mWrite(NEnums.EState.Failure, iException)
                RaiseEvent PageError(iException)
            End Try
        End Sub

        ''' <summary>
        ''' The framework values are updated before MyBase.OnPreRender raises PreRender. Because
        ''' mUpdateRefresh replaces the token here, pIsRefresh only gives a meaningful answer when
        ''' read before this point, for example in Load or postback event handlers.
        ''' </summary>
        Protected Overrides Sub OnPreRender(ByVal e As EventArgs)
            Try

                mUpdateAttributes()
                mUpdatePostbacks()
                mUpdateRefresh()
                mUpdateSession()

                MyBase.OnPreRender(e)
                _isPreRenderedYN = True

            Catch iException As Exception
                Log.mWrite(NEnums.EState.Failure, iException)
                RaiseEvent PageError(iException)
            End Try
        End Sub

        ''' <summary>
        ''' PreRenderComplete comes after every control's PreRender, so styles and scripts added by
        ''' controls during PreRender are included when the manager updates.
        ''' </summary>
        Protected Sub hOnPreRenderComplete() Handles Me.PreRenderComplete
            Try
                _csrManager.mUpdate()

            Catch iException As Exception
                Log.mWrite(NEnums.EState.Failure, iException)
                RaiseEvent PageError(iException)
            End Try
        End Sub

        ''' <summary>
        ''' The exception is raised to listeners first and then logged through mLog, which adds the
        ''' URL, browser and client details.
        ''' </summary>
        Protected Overrides Sub OnError(ByVal e As System.EventArgs)
            Dim oException As Exception = Server.GetLastError
            RaiseEvent PageError(oException)
            mLog(NEnums.EState.Failure, Nothing, oException)
            MyBase.OnError(e)
        End Sub

        ''' <summary>
        ''' Exceptions that escape the base request processing are logged and reported through
        ''' PageError rather than rethrown to the caller.
        ''' </summary>
        Public Overrides Sub ProcessRequest(ByVal iContext As System.Web.HttpContext)
            Try

                MyBase.ProcessRequest(iContext)

            Catch iException As Exception
                Log.mWrite(NEnums.EState.Failure, iException)
                RaiseEvent PageError(iException)
            End Try
        End Sub

#End Region '---(Handlers)---

#Region " ---[Methods]--- "

#Region "IPostBackDataHandler"

        ''' <summary>
        ''' The key and collection are ignored. Returning True makes ASP.NET call
        ''' RaisePostDataChangedEvent afterwards, which here does nothing.
        ''' </summary>
        Public Function LoadPostData(ByVal postDataKey As String, ByVal postCollection As System.Collections.Specialized.NameValueCollection) As Boolean Implements System.Web.UI.IPostBackDataHandler.LoadPostData
            mLoadClient()
            Return True
        End Function

        ''' <summary>
        ''' A failing postback handler is logged with the source type and ID, or "Onbekend" when the
        ''' source is not a Control. Nothing is logged when the source is Nothing. If building the
        ''' message fails, both exceptions are logged. PageError is raised in every case and the
        ''' exception is swallowed.
        ''' </summary>
        Protected Overrides Sub RaisePostBackEvent(ByVal iSourceControl As System.Web.UI.IPostBackEventHandler, ByVal iEventArgument As String)
            Try

                MyBase.RaisePostBackEvent(iSourceControl, iEventArgument)

            Catch iException As Exception
                Try
                    If iSourceControl Is Nothing Then

                    Else
                        Dim oMessage As String
                        oMessage = "RaisePostBackEvent:"
                        oMessage &= vbNewLine & "Type: " & iSourceControl.GetType.FullName
                        oMessage &= vbNewLine & "ID: " & If(TypeOf iSourceControl Is Control, CType(iSourceControl, Control).ID, "Onbekend")
                        oMessage &= vbNewLine & "Exception: " & iException.ToString
                        Log.mWrite(NEnums.EState.Failure, oMessage)

                    End If

                Catch iExceptionLogging As Exception
                    Log.mWrite(NEnums.EState.Failure, iException)
                    Log.mWrite(NEnums.EState.Failure, iExceptionLogging)
                End Try

                RaiseEvent PageError(iException)
            End Try
        End Sub

        Public Sub RaisePostDataChangedEvent() Implements System.Web.UI.IPostBackDataHandler.RaisePostDataChangedEvent

        End Sub

#End Region '---(IPostBackDataHandler)---

#Region "Support"

        ''' <summary>
        ''' Builds a multi-line, tab-indented entry with URL, postback flag, browser and client
        ''' address. The message is split on CR with one indented line per part. Exception text is
        ''' split the same way, with CR and LF stripped and each line prefixed by "- ", so a
        ''' two-line stack trace becomes two "- " lines.
        ''' </summary>
        Public Sub mLog(ByVal iState As NEnums.EState, Optional ByVal iMessage As String = Nothing, Optional ByVal iException As Exception = Nothing)
            Dim oMessage As String = ""
            oMessage &= vbNewLine & vbTab & "Page: " & Request.Url.AbsoluteUri
            oMessage &= vbNewLine & vbTab & "Postback: " & If(IsPostBack, "TRUE", "FALSE")
            oMessage &= vbNewLine & vbTab & "Browser: " & Request.Browser.Browser & " (" & Request.UserAgent & ")"
            oMessage &= vbNewLine & vbTab & "Client: " & Request.UserHostAddress & " (" & Request.UserHostName & ")"
            If iMessage IsNot Nothing Then
                oMessage &= vbNewLine & vbTab & "Message: "
                For Each oLine In iMessage.ToString.Split(Chr(13))
                    oMessage &= vbNewLine & vbTab & vbTab & oLine.Replace(vbNewLine, " ")
                Next
            End If
            If iException IsNot Nothing Then
                oMessage &= vbNewLine & vbTab & "Exception: " & iException.Message.Replace(vbNewLine, " ")
                For Each oLine In iException.ToString.Split(Chr(13))
                    oMessage &= vbNewLine & vbTab & vbTab & "- " & oLine.Replace(vbCr, "").Replace(vbLf, "")
                Next
            End If
            oMessage &= vbNewLine
            Log.mWrite(iState, oMessage)
        End Sub

        ''' <summary>
        ''' Passing False does not end the response, so the page lifecycle keeps running. Hiding the
        ''' page keeps its markup out of the redirect response, and pIsRedirectedYN lets later code
        ''' skip work.
        ''' </summary>
        Public Sub mRedirect(ByVal iAddress As String)
            Page.Response.Redirect(iAddress, False)
            _isRedirectedYN = True
            Visible = False
        End Sub

        ''' <summary>
        ''' With no arguments it redirects to the same path and query. For /a.aspx?x=1&amp;y=2,
        ''' mRefresh("x") redirects to /a.aspx?y=2, and removing both names gives /a.aspx with no
        ''' "?". Names not present are ignored.
        ''' </summary>
        Public Sub mRefresh(ByVal ParamArray iRemoveArgs As String())
            Dim oCurrentPath As String  'The current path (minus query strings).
            Dim oQuery As String        'The current query string.
            Dim oItems As System.Collections.Specialized.NameValueCollection 'The querystring collection.

            'Retrieve current path + query string.
            oCurrentPath = Page.Request.Url.PathAndQuery
            If iRemoveArgs IsNot Nothing AndAlso iRemoveArgs.Length > 0 Then
                'Parse the query string.
                oItems = HttpUtility.ParseQueryString(MyBase.Page.Request.QueryString.ToString)
                For Each oRemoveArg In iRemoveArgs
                    '[Remove query string from collection].
                    oItems.Remove(oRemoveArg)
                Next
                'Save remaining query string to variable.
                oQuery = oItems.ToString
                'Reset the current path.
                oCurrentPath = MyBase.Page.Request.Url.AbsolutePath
                'Append the query string to the current path if there where any parameter.
                If Not String.IsNullOrEmpty(oQuery) Then oCurrentPath = oCurrentPath & "?" & oQuery
            End If

            'Redirect.
            mRedirect(oCurrentPath)
        End Sub

        ''' <summary>
        ''' postEventSourceID is the __EVENTTARGET form field name. This returns Nothing on first
        ''' requests and when that field is empty, as with postbacks from plain submit buttons.
        ''' </summary>
        Public Function mGetPostbackControl() As System.Web.UI.Control
            Dim oPanel As System.Web.UI.Control = Nothing
            Dim oPanelID As String

            'Retrieve the control that caused the postback.
            If IsPostBack Then
                oPanelID = Request.Form.Item(postEventSourceID)
                If Not String.IsNullOrEmpty(oPanelID) Then oPanel = MyBase.FindControl(oPanelID)
            End If

            Return oPanel
        End Function

        ''' <summary>
        ''' Returns True except during a partial async postback on a page with pEnableAsync set.
        ''' When pEnableAsync is True a ScriptManager must be found, since pScriptManager is
        ''' dereferenced.
        ''' </summary>
        Public Function mIsInitRequired() As Boolean Implements IAsync.mIsInitRequired
            Dim oReturn As Boolean = False

            'Check if it is a asynchronous page.
            If oReturn = False Then
                '[Force postback on non async page].
                If Not pEnableAsync Then oReturn = True
            End If

            'Check if a async postback.
            If oReturn = False Then
                If pScriptManager.IsInAsyncPostBack = False Then oReturn = True
            End If

            Return oReturn
        End Function

        ''' <summary>
        ''' Walks from the control itself up its parents to the nearest IAsync implementer and
        ''' defers to it. Because this page implements IAsync, any control in its tree ends there at
        ''' the latest, while a control outside any IAsync ancestor yields False.
        ''' </summary>
        Public Function mIsInitRequired(ByVal iControl As System.Web.UI.Control) As Boolean
            Dim oReturn As Boolean = False
            Dim oControl = iControl

            'Check for each control going up through the parents if a init is required.
            While oControl IsNot Nothing
                'Check if control is async supported control.
                If GetType(IAsync).IsAssignableFrom(oControl.GetType) Then Exit While
                'Go up a level.
                oControl = oControl.Parent
            End While
            'Check if a control was found.
            If oControl IsNot Nothing Then
                oReturn = CType(oControl, IAsync).mIsInitRequired
            End If

            Return oReturn
        End Function

        ''' <summary>
        ''' Same rule as mIsInitRequired: False only for an async postback on an async-enabled page.
        ''' </summary>
        Public Function mIsPreRenderRequired() As Boolean Implements BRIGHT_Framework.NWeb.NBasic.IAsync.mIsPreRenderRequired
            Dim oReturn As Boolean = False

            'Check if it is a asynchronous page.
            If oReturn = False Then
                '[Force postback on non async page].
                If Not pEnableAsync Then oReturn = True
            End If

            'Check if a async postback.
            If oReturn = False Then
                If pScriptManager.IsInAsyncPostBack = False Then oReturn = True
            End If

            Return oReturn
        End Function

        ''' <summary>
        ''' Same parent walk as the init variant, deferring to the nearest IAsync's
        ''' mIsPreRenderRequired.
        ''' </summary>
        Public Function mIsPreRenderRequired(ByVal iControl As System.Web.UI.Control) As Boolean
            Dim oReturn As Boolean = False
            Dim oControl = iControl

            'Check for each control going up through the parents if a pre render is required.
            While oControl IsNot Nothing
                'Check if control is async supported control.
                If GetType(IAsync).IsAssignableFrom(oControl.GetType) Then Exit While
                'Go up a level.
                oControl = oControl.Parent
            End While
            'Check if a control was found.
            If oControl IsNot Nothing Then
                oReturn = CType(oControl, IAsync).mIsPreRenderRequired
            End If

            Return oReturn
        End Function

        Public Sub mAddStyle(ByVal iControl As Control, ByVal iName As String, ByVal iContent As String)
            pClientScript.mAddStyle(iControl, iName, iContent)
        End Sub

        ''' <summary>
        ''' Depth-first pre-order walk that includes the starting control itself when it matches.
        ''' iType Nothing returns every control; for page → form → button with iType Button, only
        ''' the button is returned.
        ''' </summary>
        Public Function mGetControls(ByVal iControl As Control, Optional ByVal iType As Type = Nothing) As IList(Of Control)
            Dim oCollection As New List(Of Control)
            If iType Is Nothing OrElse iType.IsAssignableFrom(iControl.GetType) Then
                oCollection.Add(iControl)
            End If
            For Each oChild In iControl.Controls
                oCollection.AddRange(mGetControls(oChild, iType))
            Next
            Return oCollection
        End Function

        ''' <summary>
        ''' Stored in HttpContext.Items, so every caller within one request gets the same GUID and
        ''' the next request gets a new one.
        ''' </summary>
        Protected Friend Function mGetRequestGuid() As String
            If HttpContext.Current.Items("RequestGuid") Is Nothing Then
                'Opvragen of een nieuwe Guid genereren.
                HttpContext.Current.Items("RequestGuid") = Guid.NewGuid().ToString()
            End If

            Return CStr(HttpContext.Current.Items("RequestGuid"))
        End Function

#End Region '---(Support)---

#Region "Manage - Init"

        ''' <summary>
        ''' Skipped on partial async postbacks, so resources and cleanup run only on full requests.
        ''' Without a server-side head (Header Nothing) no resources are registered at all.
        ''' </summary>
        Private Sub mInitRoot()

            If mIsInitRequired() Then
                'Opschonen gebruikte pages.
                mCleanupPageSession()

                If Header IsNot Nothing Then
                    Header.Controls.Add(_csrManager)

                    '[Resources (Styles)].
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.BSForm.css", True)
                    '[Jquery-Keyboard].
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.jquery-keyboard.css", True)
                    '[Resources (Scripts)].
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.jquery-scroll.css", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.jquery-1.11.2.min.js", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.jquery-caret.js", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.jquery-element.js", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.jquery-keyboard.js", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.jquery-scroll.js", True)
                    'MobileDetect.
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.mobile-detect.min.js", True)
                    '[BSScripts].
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.BSDevice.js", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.BSArray.js", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.BSControl.js", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.BSCursor.js", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.BSDateTime.js", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.BSEvent.js", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.BSFocus.js", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.BSKeyboard.js", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.BSScreen.js", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.BSString.js", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.BSWindow.js", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.BSGeneral.js", True)
                    _csrManager.mAddResource(Me, "BRIGHT_Framework.BSGlobal.js", True)
                    '[Body].
                    _csrManager.mAddResource(pBody, "BRIGHT_Framework.Body.js", False)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Added during init so the field exists before posted values are loaded. Without a server
        ''' form the field is never added to the page.
        ''' </summary>
        Private Sub mInitPostbacks()
            _hdfPostbacks.ID = "wHdfPostbacks"

            If pForm IsNot Nothing Then
                pForm.Controls.Add(_hdfPostbacks)
            End If
        End Sub

        Private Sub mInitRefresh()
            _hdfRefresh.ID = "wHdfRefresh"

            If pForm IsNot Nothing Then
                pForm.Controls.Add(_hdfRefresh)
            End If
        End Sub

        Private Sub mInitSession()
            _hdfSession.ID = "wHdfSession"

            If pForm IsNot Nothing Then
                pForm.Controls.Add(_hdfSession)
            End If
        End Sub

        ''' <summary>
        ''' Seeds the fields from the session size. With no session value they hold 0; otherwise
        ''' Decimal.Round applies banker's rounding, so 767.6 gives 768 and 766.5 gives 766.
        ''' </summary>
        Private Sub mInitClient()
            If pForm IsNot Nothing Then
                _hdfClientHeight.ID = "wHdfClientHeight"
                _hdfClientHeight.Value = Decimal.Round(pClientSize.Height)
                pForm.Controls.Add(_hdfClientHeight)

                _hdfClientWidth.ID = "wHdfClientWidth"
                _hdfClientWidth.Value = Decimal.Round(pClientSize.Width)
                pForm.Controls.Add(_hdfClientWidth)
            End If
        End Sub

        ''' <summary>
        ''' Placed under the body control, not the form, when a body is found.
        ''' </summary>
        Private Sub mInitBack()
            _hdfBack.ID = "wHdfBack"

            If pBody IsNot Nothing Then
                pBody.Controls.Add(_hdfBack)
            End If
        End Sub

#End Region '---(Manage - Init)---

#Region "Manage"

#Region "Load"

        ''' <summary>
        ''' Exits only when neither field is numeric. Otherwise both strings are converted to Single
        ''' and stored in session through pClientSize, where mInitClient picks them up on the next
        ''' request.
        ''' </summary>
        Private Sub mLoadClient()
            If Not IsNumeric(_hdfClientWidth.Value) And Not IsNumeric(_hdfClientHeight.Value) Then Exit Sub
            Dim oClientSize As SizeF = New SizeF
            oClientSize.Width = _hdfClientWidth.Value
            oClientSize.Height = _hdfClientHeight.Value
            pClientSize = oClientSize
        End Sub

#End Region '---(Load)---

#Region "Update"

        ''' <summary>
        ''' Runs only when a full prerender is required. bs-class is kept if the page already set
        ''' one; the other attributes are written every time. Each hidden field gets the body's
        ''' ClientID as bs-master and a fixed bs-id.
        ''' </summary>
        Private Sub mUpdateAttributes()
            If mIsPreRenderRequired() AndAlso pBody IsNot Nothing Then
                If pBody.Attributes("bs-class") Is Nothing Then pBody.Attributes.Add("bs-class", "Body")
                pBody.Attributes.Add("bs-settings-ismobiledevice", If(pIsMobileDevice, "true", "false"))
                pBody.Attributes.Add("bs-settings-isentertotab", If(pIsEnterToTab, "true", "false"))
                pBody.Attributes.Add("bs-settings-enablekeepalive", If(_enableKeepAlive, "true", "false"))
                pBody.Attributes.Add("bs-settings-client-devicefixed", If(Client.pDeviceFixed, "true", "false"))
                pBody.Attributes.Add("bs-settings-client-devicetype", Client.pDeviceType)
                pBody.Attributes.Add("bs-settings-translation-failedtoloadpage", ValteVio.Language.GENERAL_FAILED_TO_LOAD_PAGE)
                _hdfPostbacks.Attributes.Add("bs-master", pBody.ClientID)
                _hdfPostbacks.Attributes.Add("bs-id", "postbacks")
                _hdfRefresh.Attributes.Add("bs-master", pBody.ClientID)
                _hdfRefresh.Attributes.Add("bs-id", "refresh")
                _hdfClientHeight.Attributes.Add("bs-master", pBody.ClientID)
                _hdfClientHeight.Attributes.Add("bs-id", "clientheight")
                _hdfClientWidth.Attributes.Add("bs-master", pBody.ClientID)
                _hdfClientWidth.Attributes.Add("bs-id", "clientwidth")
                _hdfBack.Attributes.Add("bs-master", pBody.ClientID)
                _hdfBack.Attributes.Add("bs-id", "back")
            End If
        End Sub

        ''' <summary>
        ''' The order of the two statements matters: an empty value (first request) becomes "0", and
        ''' a posted "0" becomes "1", a posted "4" becomes "5".
        ''' </summary>
        Private Sub mUpdatePostbacks()
            '[Postback cycle].
            If _hdfPostbacks.Value.Length > 0 Then _hdfPostbacks.Value = CInt(_hdfPostbacks.Value) + 1

            '[First postback cycle].
            If _hdfPostbacks.Value.Length = 0 Then _hdfPostbacks.Value = "0"
        End Sub

        ''' <summary>
        ''' The previously rendered token is saved to session before a new GUID replaces it. After
        ''' rendering token A, a normal post of A stores A and renders B. Re-posting A then finds
        ''' session "A" equal to the posted "A", which pIsRefresh reports as a refresh.
        ''' </summary>
        Private Sub mUpdateRefresh()
            '[Set refresh].
            If Me.Session IsNot Nothing Then Me.Session("Refresh") = _hdfRefresh.Value
            _hdfRefresh.Value = System.Guid.NewGuid.ToString
        End Sub

        ''' <summary>
        ''' OLE Automation date as a number string: whole days plus the fraction of the day, so noon
        ''' ends in .5.
        ''' </summary>
        Private Sub mUpdateSession()
            _hdfSession.Value = DateTime.Now.ToOADate()
        End Sub

#End Region '---(Update)---

#Region "Cleanup"

        ''' <summary>
        ''' Removes every page-session key with the BS_FW_Page_ prefix that does not belong to the
        ''' current path, so only this page's values remain. Failures are logged and swallowed so
        ''' init continues.
        ''' </summary>
        Private Sub mCleanupPageSession()
            Try
                If Not pCleanupPagesYN Then Exit Sub
                If Not Storage.pSession.mIsAvailableYN() Then Exit Sub
                Dim oPageSessionMaster As String = pPageSessionMaster & "_"
                For Each oKey As String In Storage.pSession.mKeys
                    If oKey.StartsWith("BS_FW_Page_") AndAlso Not oKey.StartsWith(oPageSessionMaster) Then
                        Storage.pSession.mRemove(oKey)
                    End If
                Next
            Catch iException As Exception
                Log.mWrite(NEnums.EState.Failure, iException)
            End Try
        End Sub

#End Region '---(Cleanup)---

#Region "Controls"

        ''' <summary>
        ''' Depth-first search that returns the first match in tree order, or Nothing. The control's
        ''' tag name is lowercased before comparison, so iTagName must be passed in lowercase.
        ''' </summary>
        Private Function mGetControlByTagName(ByVal iTagName As String, Optional ByVal iControl As Control = Nothing) As HtmlControl
            Dim oResult As HtmlControl = Nothing
            Dim oControl As Control = iControl

            'Start at the page when no control is given.
            If oControl Is Nothing Then oControl = Me

            'Check if the control has the requested tag name.
            If TypeOf oControl Is HtmlControl AndAlso CType(oControl, HtmlControl).TagName.ToLower = iTagName Then
                oResult = CType(oControl, HtmlControl)
            End If

            'Search the child controls.
            If oResult Is Nothing Then
                For Each oChild In oControl.Controls
                    oResult = mGetControlByTagName(iTagName, oChild)
                    If oResult IsNot Nothing Then Exit For
                Next
            End If

            Return oResult
        End Function

#End Region '---(Controls)---

#End Region '---(Manage)---

#End Region

#Region " ---[Properties]--- "

#Region "Read-Only"

        ''' <summary>
        ''' Gets the current page session master.
        ''' </summary>
        Protected Overridable ReadOnly Property pPageSessionMaster() As String
            Get
                ' Derived from the absolute path only, so /a.aspx?id=1 and /a.aspx?id=2 share one
                ' page-session scope. A derived page can override this to narrow or widen the
                ' scope.
                Return "BS_FW_Page_" & BRIGHT_Framework.Tools.Encryptie.MD5Generator.mGetMD5(Request.Url.AbsolutePath)
            End Get
        End Property

        ''' <summary>
        ''' Gets if the page has started it's initialization.
        ''' </summary>
        Public ReadOnly Property pIsInitializedYN() As Boolean
            Get
                Return _isInitializedYN
            End Get
        End Property

        ''' <summary>
        ''' Gets if the page has pre-rendered.
        ''' </summary>
        Public ReadOnly Property pIsPreRenderedYN() As Boolean
            Get
                Return _isPreRenderedYN
            End Get
        End Property

        ''' <summary>
        ''' Gets if page session is available.
        ''' </summary>
        Public ReadOnly Property pIsPageSessionAvailableYN() As Boolean
            Get
                Return Storage.pSession.mIsAvailableYN
            End Get
        End Property

        ''' <summary>
        ''' Gets if the page request a redirect.
        ''' </summary>
        Public ReadOnly Property pIsRedirectedYN() As Boolean
            Get
                ' Set only through mRedirect, which mRefresh also uses.
                Return _isRedirectedYN
            End Get
        End Property

#End Region '---(Read-Only)---

#Region "DEBUG"

        Protected Property pDebugYN() As Boolean
            Get
                Return _debugYN
            End Get
            Set(ByVal value As Boolean)
                _debugYN = value
            End Set
        End Property

#End Region '---(DEBUG)---

#Region "Settings"

        ''' <summary>
        ''' Gets or sets if the enter key needs to emulate a tab key press event.
        ''' </summary>
        Public Property pIsEnterToTab() As Boolean
            Get
                Return _isEnterToTab
            End Get
            Set(ByVal value As Boolean)
                _isEnterToTab = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets if the page keep-alive is enabled.
        ''' </summary>
        Public Property pEnableKeepAlive() As Boolean
            Get
                Return _enableKeepAlive
            End Get
            Set(ByVal value As Boolean)
                _enableKeepAlive = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets if ajax is enabled.
        ''' </summary>
        Public Property pEnableAsync() As Boolean
            Get
                Return _enableAsync
            End Get
            Set(ByVal value As Boolean)
                _enableAsync = value
            End Set
        End Property

#End Region '---(Settings)---

#Region "Controls"

        ''' <summary>
        ''' Gets the body html control.
        ''' </summary>
        Public ReadOnly Property pBody() As HtmlControls.HtmlGenericControl
            Get
                ' The search is cached only when it finds a body; otherwise it runs again on each
                ' access.
                If _htmBody Is Nothing Then _htmBody = mGetControlByTagName("body")
                Return _htmBody
            End Get
        End Property

        ''' <summary>
        ''' Gets the html form.
        ''' </summary>
        Public ReadOnly Property pForm() As HtmlForm
            Get
                If _htmForm Is Nothing Then _htmForm = mGetControlByTagName("form")
                Return _htmForm
            End Get
        End Property

#End Region '---(Controls)---

#Region "Client"

        ''' <summary>
        ''' Get or set the 'front-end' client dimensions.
        ''' </summary>
        Public Property pClientSize() As SizeF
            Get
                ' Yields an empty SizeF (0 by 0) when there is no session or no stored size.
                Dim oSize As Object = If(Session IsNot Nothing AndAlso Session("ClientSize") IsNot Nothing, Session("ClientSize"), Nothing)
                If oSize Is Nothing Then
                    Return New SizeF
                Else
                    Return oSize
                End If
            End Get
            Set(ByVal value As SizeF)
                ' Needs an available session, since it writes through Session without a check.
                Session("ClientSize") = value
            End Set
        End Property

#End Region '---(Client)---

#Region "Page's"

        ''' <summary>
        ''' Gets if the page (PostData) has been refreshed.
        ''' </summary>
        Public ReadOnly Property pIsRefresh() As Boolean
            Get
                ' True only when the posted token matches the one saved to session on the previous
                ' prerender, that is, the same rendered form was posted twice.
                Return If(Session IsNot Nothing AndAlso Not String.IsNullOrEmpty(_hdfRefresh.Value) AndAlso Session("Refresh") = _hdfRefresh.Value, True, False)
            End Get
        End Property

#End Region '---(Page's)---

#Region "Session"

        ''' <summary>
        ''' Retrieve or set the session variable for the current page, and for the current page.
        ''' </summary>
        Public Overrides ReadOnly Property Session() As System.Web.SessionState.HttpSessionState
            Get
                ' The base property throws when session state is unavailable. The exception is
                ' swallowed so callers get Nothing, which pClientSize, pIsRefresh and
                ' mUpdateRefresh check for.
                Dim oResult As System.Web.SessionState.HttpSessionState = Nothing
                Try
                    oResult = MyBase.Session
                Catch iException As Exception
                End Try
                Return oResult
            End Get
        End Property

        ''' <summary>
        '''Retrieve or set the session variable for the current page, and for the current page.
        ''' </summary>
        Public Property pPageSession(ByVal iKey As String) As Object
            Get
                ' The key is the page master prefix, "_" and iKey, so equal keys on different
                ' pages never collide and mCleanupPageSession can find them by prefix.
                Return Storage.pSession.mGet(Of Object)(pPageSessionMaster & "_" & iKey)
            End Get
            Set(ByVal value As Object)
                Storage.pSession.mSet(Of Object)(pPageSessionMaster & "_" & iKey, value)
            End Set
        End Property

        ''' <summary>
        ''' The page-session value under iKey (pPageSession).
        ''' </summary>
        Default Public Property Item(ByVal iKey As String) As Object
            Get
                ' Lets derived pages read and write page-session values with Me("Key").
                Return pPageSession(iKey)
            End Get
            Set(ByVal value As Object)
                pPageSession(iKey) = value
            End Set
        End Property

        Public Property pCleanupPagesYN() As Boolean
            Get
                ' When False, page-session values of other pages survive navigation.
                Return _cleanupPagesYN
            End Get
            Set(ByVal value As Boolean)
                _cleanupPagesYN = value
            End Set
        End Property

#End Region '---(Session)---

#Region "Postback"

        ''' <summary>
        ''' Gets the current postback count.
        ''' </summary>
        Public ReadOnly Property pPostbackCount() As Integer
            Get
                ' Reads the count from the hidden field; it is 0 when the field is empty or not
                ' numeric.
                Return If(_hdfPostbacks.Value.Length > 0 AndAlso IsNumeric(_hdfPostbacks.Value), CInt(_hdfPostbacks.Value), 0)
            End Get
        End Property

#End Region '---(Postback)---

#Region "Device"

        ''' <summary>
        ''' Gets if it is a mobile device.
        ''' </summary>
        Public Overridable ReadOnly Property pIsMobileDevice() As Boolean
            Get
                ' Stored in Application state, so one value is shared by all users. This class
                ' only ever stores False; derived pages can override to decide per request.
                If Application.Item("IsMobileDevice") Is Nothing Then
                    Application.Item("IsMobileDevice") = False
                End If
                Return Application.Item("IsMobileDevice")
            End Get
        End Property

#End Region '---(Device)---

#Region "Script"

        ''' <summary>
        ''' Gets the current client scripts manager.
        ''' </summary>
        Public ReadOnly Property pClientScript() As ClientScript
            Get
                Return _csrManager
            End Get
        End Property

#End Region '---(Script)---

#Region "Script Manager"

        ''' <summary>
        ''' Get the current output script manager.
        ''' </summary>
        Public ReadOnly Property pScriptManager() As System.Web.UI.ScriptManager
            Get
                'Find script manager.
                Dim oResult As System.Web.UI.ScriptManager = System.Web.UI.ScriptManager.GetCurrent(Me.Page)

                'Search for the script manager on the current page.
                If oResult Is Nothing Then
                    'Get all page controls.
                    Dim oControls = mGetControls(Me)

                    'get the first available script manager.
                    oResult = oControls.Where(Function(oControl As Control)
                                                  ' Used only when GetCurrent finds nothing: scans the
                                                  ' whole tree and takes the first ScriptManager, or
                                                  ' Nothing if the page has none.
                                                  Return TypeOf oControl Is System.Web.UI.ScriptManager
                                              End Function).Select(Function(oControl As Control)
                                                                       Return oControl
                                                                   End Function).FirstOrDefault()
                End If

                Return oResult
            End Get
        End Property

#End Region '---(Script Manager)---

#Region "Async"

        ''' <summary>
        ''' Get if the current request is a asynchronous postback.
        ''' </summary>
        Public ReadOnly Property pIsAsyncPostback As Boolean
            Get
                ' Requires a ScriptManager on the page, since the result of pScriptManager is
                ' dereferenced directly.
                Return pScriptManager.IsInAsyncPostBack
            End Get
        End Property

#End Region '---(Async)---

#End Region '---(Properties)---

    End Class

End Namespace
